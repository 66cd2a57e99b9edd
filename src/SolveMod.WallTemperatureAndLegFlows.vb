Option Compare Text

Imports System.IO
Imports System.Text
Imports EGIS.ShapeFileLib
Imports Northwoods.Go
Partial Module SolveMod

#Region "Variables and Properties"
    'Version 1.115
    'Revision History Version 1.112
    '2/22/16 - Solve times now saved with the file, should not be considered in the comparison with upgraded version

#End Region

#Region "Calculation Procedures"
    '**************************************************************************************************
    Friend Sub CalcWallTemperatureProfile(ByRef Pipe As Int32, ByVal mdot1 As Double, ByRef T1_Fluid As Double,
                                          ByRef P1_Fluid As Double, ByRef TAmb As Double, ByRef TempProfile() As Double,
                                          ByRef U_Overall As Single, ByRef SumQSumR As Double,
                                          ByRef hInternalLocal As Single, ByRef hExternallocal As Single,
                                          ByRef Updatehexternal As Boolean)
        '**************************************************************************************************
        ' Description:   Calculates the new temperature profile give by the inlet fluid temperature (ie,
        '                T1_Fluid) and the external wall temperature (TAmb)
        '                or heat flux (applied by making 6th HT resistance conductivity infinity and 
        '                entering heat flux into the fixedresistance field.
        '
        ' Modifications:
        '   5/08/2005  ref TempProfile()
        ' 11/08/2005  Now uses fluid temperature instead of external wall temperature
        ' Assumptionset
        '   1) All values should be in standard units
        ' Variables:
        '   d   diameter at depth of each resistance
        '   

        Dim T_insulation_start As Single
        Dim Tnew_Air_Temp As Single
        'To be used with sizing and charts

        Dim dR As Single
        Dim dRnext As Single
        Dim R As Single          'At start of resistance (dR would be added after)

        Dim LimitIncomingRtot As Single

        '************************************************************

        Const FractionChange As Single = 0.0001   '0.01 percent, just needs to be small compared to Flow Tolerances
        Dim i As Int32
        Const icount_max As Int32 = 1000
        Dim r_insulator As Single
        Dim r_internal As Single
        Dim Q As Single
        Dim Qnext As Single
        Dim dT As Single
        Dim RHeatConvection As Single
        Dim L As Double     'Length of pipe
        Dim HTResistanceData(6) As Double
        Dim Rtot As Double
        Dim m0 As Double
        Dim d As Single

        hInternalLocal = 0.0

        Dim TAmbL As Double
        Dim mdot1abs As Double
        Dim hdr_T As Double 'Header temperature.
        TAmbL = TAmb
        ' The magnitude of the mass flow is passed on, so reversed flow gets the same internal
        ' film coefficient as forward flow.
        mdot1abs = mdot1
        If mdot1abs < 0 Then
            mdot1abs = mdot1abs * -1.0
        End If


        ' Only the traced-heat branch sets this to a nonzero value; every other path leaves it at
        ' zero.
        SumQSumR = 0.0
        Dim iCount As Int32 = 0
        With PipeObj(Pipe)

            'Heat transfer resistance data should be allocated and is in the following order
            '0  Calculated in input subroutine
            '1  Fluid to internal Resistance
            '2  InternalWall
            '3  Film 1
            '4  Film 2
            '5  Jacket Wall
            '6  Jacket to Ambient


            If .HTResistance(6).ConductivitySourceType <> HTLayerSourceEnum.None Then  'Classical for heat flux only
                'If Temp profile, calculate at initial wall temp
                If Updatehexternal Then
                    ' The stored ambient coefficient is cleared before Hc_calc is evaluated at the
                    ' maximum external wall temperature.
                    .AmbientConvectionCoef = 0.0
                    Tnew_Air_Temp = .Hc_calc(.AmbientConvectionCoef, .MaxExternalWallTemp,
                                             .AmbientTemperatureDegR)
                Else
                    'Heat flux.  
                    'Total heat flux must already be supplied either by user or through constant
                    Tnew_Air_Temp = .AmbientTemperatureDegR
                End If
            End If

            hExternallocal = .AmbientConvectionCoef

            'Added 25-Jul-2005
            'Set the Hc at the start;
            '_________________________
            'Similar to calculating the U_Overall
            'An iterative process
            Dim Error1 As Single = 1
            Dim Error2 As Single = 1
            Dim QSumRtN As Double
            Dim QSumRtNext As Double
            Dim hcOld As Single
            Dim QSumRt As Double
            Dim ErrorSTemp As Single
            Dim HerrorS As Single
            hExternallocal = .AmbientConvectionCoef

            ' Error1 and Error2 start at 1, so at least one pass always runs. The loop ends when
            ' both relative changes are below 1e-4, or after 1001 passes because iCount must
            ' exceed icount_max.
            Do Until (Error1 < FractionChange And Error2 < FractionChange) Or iCount > icount_max
                ' These are snapshots of the previous pass, used below to measure the relative
                ' change.
                HerrorS = hExternallocal
                ErrorSTemp = Tnew_Air_Temp
                hcOld = hExternallocal
                iCount = iCount + 1
                ' Rtot is rebuilt on every pass because layer conductivities are re-evaluated at
                ' the latest temperature profile.
                Rtot = 0.0


                'Inner Resistance
                If .HTResistance(1).Applied <> HTLayerAppliedEnum.None Then  'Fluid to internal resistance
                    'the resistance is always based on diameter
                    hInternalLocal = hc_internal(Pipe, mdot1abs, T1_Fluid, P1_Fluid)
                    ' A zero film coefficient adds no resistance, which avoids dividing by zero.
                    ' For example, h = 50 with area ratio 1 gives a resistance of 0.02.
                    If hInternalLocal > 0.0 Then
                        HTResistanceData(.HTResistanceOrder(1)) = 1 / hInternalLocal / .HTResistance(.HTResistanceOrder(1)).HTAreaRatio
                        Rtot = HTResistanceData(.HTResistanceOrder(1))
                    End If
                End If
                'Insulation geometry


                Select Case .ResistanceGeometry

                    'Calculate the thermal resistances by layer
                    'and add in the external thermal resistance.  Then calculate threm heat flux
                    Case ResistanceGeomEnum.geompipe_jacket
                        'Calculate all the conductivities at the start this way.

                        'NOTE this resistance geometry is always specified using diameter (Inside, Mean or Outside
                        'Factors out through internal and external film coeffecients.
                        'Radius units
                        r_internal = .IDFeet(diaChangeEnum.diaSolverReduced) / 2

                        'Start of the first HT resistance (internal wall)
                        R = r_internal

                        ' d stays at the inner radius, so every layer resistance below is
                        ' expressed per unit of inner surface.
                        d = r_internal

                        For i = 2 To 5
                            If .HTResistance(.HTResistanceOrder(i)).Applied <> HTLayerAppliedEnum.None Then
                                'new flux at average temperature
                                'Conductivity can be calculated at the wall temperatures
                                T_insulation_start = Avg_D(TempProfile(i - 1), TempProfile(i))
                                'Check to instigate a change
                                'Changes from P or HF calculations don't change accuratly with small
                                'temperature changes.
                                Dim dprev As Single
                                dprev = R
                                R = R + .HTResistance(.HTResistanceOrder(i))(diaChangeEnum.diaSolver)

                                ' A layer that adds no thickness is skipped, so the log term below
                                ' is always taken of a ratio above 1.
                                If R > dprev Then
                                    ' Conductivity is evaluated at the mean of the layer's two
                                    ' bounding profile temperatures from the previous pass. On the
                                    ' first pass it uses the values TempProfile held on entry.
                                    dRnext = .WallConductivity(.HTResistanceOrder(i), T_insulation_start)
                                    ' A non-positive conductivity skips the layer. The shell
                                    ' resistance is d/k*ln(R/dprev); for example, d = 0.5, k =
                                    ' 0.05 and R/dprev = 1.1 give 10*0.0953 = 0.953.
                                    If dRnext > 0 Then


                                        'Bug, Was using diameter instead of radius
                                        'its trapezoidal, so since we already have dR, just use the average d
                                        'Actually should total all control volumes, if there is more than one then you have two points to measure Q. 
                                        'Otherwies it is an average.
                                        HTResistanceData(.HTResistanceOrder(i)) = (d / dRnext * Math.Log(R / dprev)) / .HTResistance(.HTResistanceOrder(i)).HTAreaRatio / .DesignFactorHeatTransfer
                                        Rtot = Rtot + HTResistanceData(.HTResistanceOrder(i))

                                    End If
                                End If
                            End If
                            'r is always outside radius of newest resistance


                        Next i

                        If .HTResistance(.HTResistanceOrder(6)).Applied <> HTLayerAppliedEnum.None Then

                            'Aboveground
                            'Need to relate d2h to h.
                            If .HeatTransferModel = PipeheatTransferModelEnum.Buried Then
                                'SoilResistance
                                r_insulator = Convert_To_Feet(.PipeSoilDepthUnits) * .HTResistance(.HTResistanceOrder(6)).Thickness / (2.0 * R)
                                ' This equals arccosh(2*r_insulator). It needs r_insulator >= 0.5,
                                ' because Math.Sqrt of a negative value returns NaN. For example,
                                ' r_insulator = 2 gives ln(4 + 3.873) = 2.063.
                                RHeatConvection = Math.Log(2 * r_insulator + Math.Sqrt(4 * r_insulator ^ 2 - 1))
                                dRnext = Convert_To_Btu_p_hr_ft_R(.ConductivityUnits) * .HTResistance(.HTResistanceOrder(6)).Conductivity
                                ' The soil term is also scaled by d, which keeps it on the same
                                ' inner-radius basis as the wall layers.
                                HTResistanceData(.HTResistanceOrder(6)) = d * RHeatConvection / dRnext / .HTResistance(.HTResistanceOrder(6)).HTAreaRatio / .DesignFactorHeatTransfer
                                Rtot = Rtot + HTResistanceData(.HTResistanceOrder(6))
                            Else

                                If Updatehexternal Then
                                    hExternallocal = hc_external(Pipe, TAmbL, Updatehexternal)
                                Else
                                    ' TAmbL starts at TAmb and is set to TempProfile(5) at the end
                                    ' of each pass. A recomputed coefficient therefore follows the
                                    ' outer wall from the second pass on.
                                    hExternallocal = .Hc_calc(.AmbientConvectionCoef, TempProfile(0), TAmbL) * .DesignFactorHeatTransfer  '3/31/10 Fixed in this release. Prior release was multiplying two design factors together - Prior release marked with comment "Still needs to be fixed"
                                End If


                                If hExternallocal > 0.0 Then
                                    ' The factor d/R converts the outer-surface film resistance to
                                    ' the inner-surface basis. For example, d = 0.5, R = 0.75 and
                                    ' h = 2 give 0.333.
                                    HTResistanceData(.HTResistanceOrder(6)) = d / R / hExternallocal / .HTResistance(.HTResistanceOrder(6)).HTAreaRatio
                                    Rtot = Rtot + HTResistanceData(.HTResistanceOrder(6))
                                End If
                            End If 'above or buried
                        End If
                    ' In this geometry layers are treated as flat: thickness over conductivity,
                    ' with no log or radius scaling.
                    Case ResistanceGeomEnum.geompipe_insulation

                        For i = 2 To 5
                            If .HTResistance(.HTResistanceOrder(i)).Applied <> HTLayerAppliedEnum.None Then
                                'Conductivity can be calculated at the wall temperatures
                                T_insulation_start = Avg_D(TempProfile(i - 1), TempProfile(i))
                                dRnext = .WallConductivity(.HTResistanceOrder(i), T_insulation_start)
                                If dRnext > 0 Then
                                    ' For example, thickness 0.1 and k = 0.05 with both factors 1
                                    ' give a resistance of 2.
                                    HTResistanceData(.HTResistanceOrder(i)) = .HTResistance(.HTResistanceOrder(i))(diaChangeEnum.diaSolver) / dRnext / .HTResistance(.HTResistanceOrder(i)).HTAreaRatio / .DesignFactorHeatTransfer
                                    Rtot = Rtot + HTResistanceData(.HTResistanceOrder(i))
                                End If
                            End If
                        Next

                        If .HTResistance(.HTResistanceOrder(6)).Applied <> HTLayerAppliedEnum.None Then
                            'Only write ambient conv coef if T1 (fluid) and Tamb are the same

                            'ok to reset it, b/c always needs to be updated before pipe heat loss calculations
                            If .AmbientConvectionCoef > 0.0 Then
                                ' The given coefficient is used unchanged, so Error2 falls to zero
                                ' once hExternallocal stops changing.
                                hExternallocal = .AmbientConvectionCoef
                                'Resistance not based on diameters (I hope)
                                HTResistanceData(.HTResistanceOrder(6)) = 1 / .AmbientConvectionCoef / .HTResistance(.HTResistanceOrder(6)).HTAreaRatio / .DesignFactorHeatTransfer
                                Rtot = Rtot + HTResistanceData(.HTResistanceOrder(6))
                            End If
                        End If
                End Select
                ' The fluid and ambient temperatures are re-imposed as the fixed ends of the
                ' profile on every pass.
                TempProfile(0) = T1_Fluid     'Internal Wall

                TempProfile(6) = TAmb  'Ambient, always the last set temperature before flow common calculation are done

                'Calculate the heat flux based on the above thermal resistances
                If Rtot > 0.0R Then
                    ' For example, Rtot = 0.5 gives U_Overall = 2.
                    U_Overall = 1.0 / Rtot

                    If .HeatTransferModel = PipeheatTransferModelEnum.SetFrictProvided And
                        .PipeHeatFluxWithConvection <> 0.0 Then
                        ' The supplied flux is divided by the coefficient without its design
                        ' factor and by the outer area ratio, giving an extra driving temperature
                        ' term.
                        QSumRt = .PipeHeatFluxWithConvection / (hExternallocal / .DesignFactorHeatTransfer) / .HTResistance(.HTResistanceOrder(6)).HTAreaRatio
                        ' Despite the name, this holds a driving difference over total resistance,
                        ' that is, a flux per unit inner area. For example, TAmb = 60, T1 = 180
                        ' and Rtot = 2 give -60; the negative sign means heat leaves the fluid.
                        Tnew_Air_Temp = (TAmb - T1_Fluid + QSumRt) / Rtot
                        Q = Tnew_Air_Temp
                    ElseIf .HeatTransferModel = PipeheatTransferModelEnum.PipeTraced Then
                        'For trace heat, this is the first estimate to eventually get the full 
                        'heat from the tracing wire.
                        QSumRtNext = 0.0
                        ' Resistances of the outer layers 3 to 6 are summed with their area ratio
                        ' multiplied back in.
                        For i = 3 To 6
                            If .HTResistance(.HTResistanceOrder(i)).Applied <> HTLayerAppliedEnum.None Then
                                QSumRtNext = QSumRtNext + HTResistanceData(.HTResistanceOrder(i)) * .HTResistance(.HTResistanceOrder(i)).HTAreaRatio
                            End If
                        Next
                        Dim Q_TraceHeat As Single
                        If .TraceType = TraceTypeEnum.Flux Then
                            Q_TraceHeat = .PipeHeatFluxWithConvection
                        Else
                            ' Wound tracing converts power per length to Btu/s/ft and then scales
                            ' it by a term built from the coil radius and the turns per length.
                            Dim PowerPerLen_Btu_p_s_ft As Double
                            Dim TracingPeriod As Double
                            Dim RTraceCoil As Double
                            PowerPerLen_Btu_p_s_ft = .PowerPerLen * Convert_To_Btu_p_s_ft(.PowerPerLenUnits) / Convert_To_hrs("seconds")
                            TracingPeriod = .NumTurnsPerLen / Convert_To_Feet(.NumTurnsPerLenUnits)
                            ' Exponentiation binds before division, so this evaluates as
                            ' 1/(2*pi*R)^2 plus TracingPeriod^2.
                            RTraceCoil = 1 / (2.0R * System.Math.PI * R) ^ 2 + TracingPeriod ^ 2
                            Q_TraceHeat = PowerPerLen_Btu_p_s_ft * Math.Sqrt(RTraceCoil)
                        End If
                        'Q assume to be ok, but the advance mode should have Tfluid = Twall, so Q shouldn't be needed.
                        '3/31/10 - At most outer boundary.
                        SumQSumR = (Q_TraceHeat * R / d) * QSumRtNext / .DesignFactorHeatTransfer
                        Tnew_Air_Temp = ((TAmb - T1_Fluid + SumQSumR) / Rtot)
                        ' Q leaves out the trace contribution. Layers 1 and 2 below use the full
                        ' flux and layers 3 to 5 use Q.
                        Q = Tnew_Air_Temp - Q_TraceHeat * R / d
                    Else
                        SumQSumR = 0.0
                        Tnew_Air_Temp = (TAmb - T1_Fluid + SumQSumR) / Rtot
                        Q = Tnew_Air_Temp
                    End If

                    Dim HTProfSnlast As Int32
                    ' This index tracks the last applied layer, so each applied layer starts from
                    ' the previous applied one. Unapplied layers only copy their neighbour.
                    HTProfSnlast = 0
                    For i = 1 To 5
                        With PipeObj(Pipe)
                            If .HTResistance(.HTResistanceOrder(i)).Applied <> HTLayerAppliedEnum.None Then
                                Select Case i
                                    'Neglects internal resistance
                                    Case 1, 2
                                        ' For example, flux -60 through a 0.5 resistance from 180
                                        ' gives 150.
                                        TempProfile(i) = TempProfile(HTProfSnlast) + Tnew_Air_Temp * HTResistanceData(.HTResistanceOrder(i))
                                    Case Else
                                        TempProfile(i) = TempProfile(HTProfSnlast) + Q * HTResistanceData(.HTResistanceOrder(i))
                                End Select
                                HTProfSnlast = i
                            Else           'Not applied
                                ' An unapplied layer has no temperature drop, which keeps the
                                ' profile monotone across gaps.
                                TempProfile(i) = TempProfile(i - 1)
                            End If
                        End With
                    Next
                Else
                    ' With no resistance at all, a very large U stands in for infinite
                    ' conductance. The zero flux also makes Error1 zero, so only Error2 can keep
                    ' the loop going.
                    U_Overall = 1.0E+10
                    Tnew_Air_Temp = 0.0
                    For i = 1 To 5
                        With PipeObj(Pipe)
                            If .HTResistance(.HTResistanceOrder(i)).Applied <> HTLayerAppliedEnum.None Then
                                TempProfile(i) = T1_Fluid
                            Else           'Not applied
                                TempProfile(i) = TempProfile(i - 1)
                            End If
                        End With
                    Next
                End If

                '  TempProfile(5) = Ambient wall.
                TAmbL = TempProfile(5)

                'Check convergence by temp/flux at exterior wall.

                If Tnew_Air_Temp <> 0 Then
                    ' The change is relative to the new value; a zero value counts as converged so
                    ' that nothing is divided by zero.
                    Error1 = Math.Abs((Tnew_Air_Temp - ErrorSTemp) / Tnew_Air_Temp)
                Else
                    Error1 = 0.0
                End If

                If hExternallocal <> 0 Then
                    Error2 = Math.Abs((hExternallocal - hcOld) / hExternallocal)
                Else
                    Error2 = 0.0
                End If

            Loop
            'Need to use exterior wall temperature to get hExternal.
        End With
        ' The error is set only on non-convergence; a converged call leaves SolverError unchanged.
        If iCount > icount_max Then
            SolverError = SolverErrorEnum.PIPE_HEAT_FLUX_ERROR
        End If
    End Sub

    ''' <summary>
    ''' DataType picks which archive record is parsed. Fields are read through the shared position
    ''' idx and Delim, so their order must match the order in which the record was written.
    ''' </summary>
    Friend Sub UnarchiveGeneralInfo(ByRef DataType As Int32, ByVal ArchiveSB As StringBuilder, Optional ByVal ArchiveData As List(Of System.Tuple(Of String, Int32)) = Nothing)
        '****************************************************************
        'Description:   This routine unpacks the line representing the
        '               nonobject specific information and places it
        '               into the appropriate module-level variables.
        '
        'Assumptions:   Because each line is stored in the same order
        '               when archived originally, it must be read back in
        '               that same order.
        '               Reads in data line by line in specific order. 
        '               Therefore, changes to the object structure or elements 
        '               requires that reading and writing of file be changed
        '               appropriately
        '
        'Variables:     The line on which the information consists, a string
        '               formatter to store each piece of information according
        '               to its type
        '****************************************************************
        Dim FileLine As String
        Dim sSpecialValve As String    'Stores the special valve change value (Sequential Number/Name)
        Dim icode As Int32
        Dim loc As Int32 'temporarily stores location of a string after parsing
        Dim LoweredVal As Single 'temporarily stores a lowered relaxation or tolerance value

        Dim jndx As Int32
        ' idx is a 1-based character position in FileLine, hence the idx - 1 in Substring below.
        Dim idx As Integer = 1
        Dim twpndx As Int32 'Three way pointindex
        Dim twpitag As Integer 'tag of index of three way point
        Dim WarnLine As String
        Dim ndx As Int32

        ' This handles warning messages stored in the archive file
        Dim WarningText As String
        Dim tempstr() As String
        Dim TempString As String
        Dim WarningValue As Single

        Dim Delim As Int32 = 0


        Select Case DataType


                'GENERAL INFO

            Case 1

                'Line  15:    StartDateAndTime, EXEC_Time, Warning level,
                '             Total Pressure Iterations, Total Temp Iterations,
                '             Total Flow Iterations,
                FileLine = ArchiveSB.ToString
                READMOD.GetStringData(FileLine, idx, Delim, StartDateAndTime, icode, True)
                READMOD.GetSingleData(FileLine, idx, Delim, Exec_Time, icode)
                ' The warning level is read into loc and applied only after the previous level has
                ' been cleared.
                READMOD.GetIntegerData(FileLine, idx, Delim, loc, icode)
                FORMOutput.ClearWarningLevel()
                FORMOutput.WarningLevel = loc

                READMOD.GetIntegerData(FileLine, idx, Delim, TotalPIterations, icode)
                READMOD.GetIntegerData(FileLine, idx, Delim, TotalTHIterations, icode)
                READMOD.GetIntegerData(FileLine, idx, Delim, TotalFlowIterations, icode)
                READMOD.GetIntegerData(FileLine, idx, Delim, TotalCIterations, icode)
                READMOD.GetIntegerData(FileLine, idx, Delim, TotalOptimizationCalls, icode)
                ' The value -1 marks "not stored". Only a positive value read without error
                ' replaces it, so records lacking these fields keep -1.
                FlowRelaxLoweredVal = -1
                READMOD.GetSingleData(FileLine, idx, Delim, LoweredVal, icode)
                If LoweredVal > 0 And icode = 0 Then FlowRelaxLoweredVal = LoweredVal
                FlowTolLoweredVal = -1
                READMOD.GetSingleData(FileLine, idx, Delim, LoweredVal, icode)
                If LoweredVal > 0 And icode = 0 Then FlowTolLoweredVal = LoweredVal

                'Version 1.115                
                READMOD.GetStringData(FileLine, idx, Delim, VersionRunForArchive, icode, True)
                ' The version field may be absent; a read failure leaves it empty rather than
                ' partly parsed.
                If icode <> 0 Then
                    VersionRunForArchive = ""
                Else
                    VersionRunForArchive = CommonStrings.AddFluidComma(VersionRunForArchive, True)
                End If

                'LINE 15-B
            Case 2

                FileLine = ArchiveSB.ToString

                READMOD.GetIntegerData(FileLine, idx, Delim, NumSpecialValveChange, icode)

                If NumSpecialValveChange > 0 Then
                    ' ReDim gives indices 0 to N; entries are stored from 1 to N.
                    ReDim SpecialValveChange(NumSpecialValveChange)
                    For ndx = 1 To NumSpecialValveChange
                        ' Each entry is a length followed by that many characters and a separator.
                        READMOD.GetIntegerData(FileLine, idx, Delim, jndx, icode)
                        If jndx > 0 Then
                            If idx + jndx - 1 <= FileLine.Length Then
                                ' For example, idx = 5 and jndx = 3 take characters 5 to 7, and
                                ' the next field starts at 9.
                                sSpecialValve = FileLine.Substring(idx - 1, jndx)
                                SpecialValveChange(ndx) = sSpecialValve
                                idx = idx + jndx + 1
                            Else ' does not matter, but avoids exception errors.
                                ' A length that runs past the end of the line only steps past the
                                ' separator, so Substring never reads beyond the string.
                                idx = idx + 1
                            End If
                        Else
                            'Only add one for the separator
                            idx = idx + 1
                        End If
                    Next ndx
                Else
                    'Shouldn't happen - if there is no special valve change then we
                    'don't want unarchive to execute. 
                End If

                'LINE 16:    Optimization call information
            Case 3
                'Run Optimization Unarchive if data available
                If IsAutomatedSizingUsedAny() Then
                    'Only retrieve general optimization information if optimization is available
                    If OptimizationData.OptimizeLevel > 0 Then
                        FileLine = ArchiveSB.ToString
                        Call UnarchiveGeneralOptInfo(FileLine)
                    End If
                End If

                'LINE 16:    

            Case 4
                '-- Retrieves all messages and values
                'add transient message to each
                icode = 0
                ' Existing transient messages are removed first, so reloading does not add
                ' duplicates.
                ClearTransientMessagesByTime()
                ' This case needs ArchiveData. With the default Nothing, reading Count throws
                ' NullReferenceException.
                For ndx = 0 To ArchiveData.Count - 1
                    WarnLine = ArchiveData(ndx).Item1
                    If Not String.IsNullOrEmpty(WarnLine) Then
                        'Find text based on end of message containing the word seconds.
                        TempString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "seconds", "", "", "", "")
                        ' The value is the last word before the localized "seconds". For example,
                        ' "... after 12.5 seconds" gives 12.5.
                        loc = WarnLine.IndexOf(TempString)
                        If loc < 0 Then
                            ' When no "seconds" word is found, the sentinel -9999 is stored with
                            ' the message.
                            WarningValue = -9999
                        Else
                            WarningText = WarnLine.Substring(0, loc).Trim
                            tempstr = WarningText.Split(" "c)
                            WarningText = tempstr(tempstr.GetLength(0) - 1)
                            WarningValue = CommonNumbers.CSingle(WarningText, False, False)
                        End If

                        ' Item2 is a junction tag; an index of 0 or less means no match, and the
                        ' message is dropped.
                        twpitag = JctIndexFromTag(CommonNumbers.CInteger(CStr(ArchiveData(ndx).Item2), False)) 'Tag of element with message

                        If twpitag > 0 Then
                            JctObj(twpitag).AddTransientMessage(WarnLine, WarningValue)
                        End If
                    End If
                Next

                'LINE 17
            Case 5
                '-- Retrieves number and names of three way points with transient values extrapolated
                FileLine = ArchiveSB.ToString
                icode = 0
                ' Tags are read until GetStringData reports a nonzero code, so an empty line marks
                ' nothing.
                While icode = 0
                    READMOD.GetStringData(FileLine, idx, Delim, WarnLine, icode, True)
                    If icode <> 0 Then Exit While 'No more elements to read, done reading elements
                    twpndx = CommonNumbers.CInteger(WarnLine, False)
                    If twpndx > 0 Then
                        twpitag = JctIndexFromTag(twpndx)
                        If twpitag > 0 Then
                            JctObj(twpitag).TransientDataExtrapolated = True
                        End If
                    End If
                End While
        End Select

    End Sub


    Private Sub UpdateClosedLegPressures()
        '******************************************************************************************
        'Description:
        '
        'Variables:

        '******************************************************************************************

        Dim LegsComplete As Int32 = 0
        ' The loop test uses Not on an Int32, which is bitwise. Only -1 stops Not from yielding
        ' True, so these flags must stay -1 or 0.
        Dim ProgressAtLastLegPass As Int32 = -1
        Dim PressureComplete() As Int32 '  Arrays to hold pressure information
        Dim LegsPressureComplete() As Int32 'Arrays to hold pressure information
        Dim LegNdx As Int32
        Dim j As Int32
        Dim JctNdx As Int32
        Dim Legndx2 As Int32
        Dim PressureState As Int32
        Dim LegPressureState As Int32

        ' Both arrays have indices 0 to N; legs use 1 to N. PressureComplete is -1 when a leg is
        ' not eligible, 0 when it is eligible with no end set, and 1 or 2 for the end already set.
        PressureComplete = New Int32(NumSolverLegObjs) {}
        LegsPressureComplete = New Int32(NumSolverLegObjs) {}

        '   First, set the status of those legs with calculatable pressures
        '=-----------------------------------------------------------------------------
        '   PressureComplete: state of the pressure of each leg
        '-----------------------------------------------------------------------------------
        For LegNdx = 1 To NumSolverLegObjs
            'Legs with pressures known
            If SolverLegObj(LegNdx).LegType = CLegObject.legtypeEnum.legtypeClosed Then
                'leg not yet set
                PressureComplete(LegNdx) = 0
            ElseIf SolverLegObj(LegNdx).LegType = CLegObject.legtypeEnum.legtypeTopping Then
                ' Topping legs start as eligible, like closed legs.
                PressureComplete(LegNdx) = 0
            ElseIf SolverLegObj(LegNdx).LegType = CLegObject.legtypeEnum.legtypeSummed And SolverLegObj(LegNdx).FlowLeg = 0.0 Then
                'Summed, assume no pressure leg, all legs pressure set
                PressureComplete(LegNdx) = 0
            Else
                'Leg will be set through continuity criteria
                PressureComplete(LegNdx) = -1
            End If

            'Initialize this everywhere
            SolverLegObj(LegNdx).LegDoneStatus = 0
        Next LegNdx

        '   Solve all of the legs that can be solved using cont. eqns.
        '----------------------------------------------------------------------------
        '   SetLegsPressureState.
        '       PressureState = 0 leg pressures known or set for all legs with the node.
        '       PressureState = -1 leg pressures unknown except one which is 
        '                        assumed to be accurate. 
        '----------------------------------------------------------------------------
        Do Until Not ProgressAtLastLegPass
            '   CONTINUITY CRITERIA
            'The Pressure complete only needs to be set for non - pressure dependent nodes
            'Pressure dependent nodes will then set themselves.  If a pressure dependent node
            'doesn't have an independent node then it should be set.
            ProgressAtLastLegPass = 0
            ' Each pass tries both ends of every eligible leg. Passes repeat until one makes no
            ' progress.
            For LegNdx = 1 To NumSolverLegObjs
                If PressureComplete(LegNdx) <> -1 Then
                    For Legndx2 = 1 To 2
                        JctNdx = SolverLegObj(LegNdx).JctIndexAtEndPoint(Legndx2)
                        LegPressureState = 0
                        PressureState = 0

                        ' A PressureState of -1 makes this end a candidate for SetLegPressures
                        ' below; the later special-condition checks reset it to 0 to hold the end
                        ' back.
                        If JctCanSetLegPressure(LegNdx, JctNdx) Then
                            PressureState = -1
                        ElseIf JctObj(JctNdx).SolutionStatus = 0 Then
                            PressureState = -1
                        ElseIf JctObj(JctNdx).JctType = JunctionModelEnum.HeadLossJct And JctObj(JctNdx).SpecialConditionSolver = 0 Then
                            'Head loss junction with no head loss
                            PressureState = -1
                        ElseIf JctObj(JctNdx).JctType = JunctionModelEnum.ThreeWayPointJct Then
                            ' At a three-way point, only the leg that ends there is a candidate.
                            If SolverLegObj(LegNdx).JctIndexAtEndPoint(2) = JctNdx Then
                                PressureState = -1
                            End If
                        Else
                            ' Any other unknown leg at this junction makes the end a candidate,
                            ' unless a three-way valve cannot pass pressure between the two legs.
                            For j = 1 To JctObj(JctNdx).NumLegsAtJct
                                Dim curLegIndex As Int32
                                curLegIndex = JctObj(JctNdx).LegsAtJct(j)

                                'Condition to decice to stay within this loop
                                '-------------------------------------------
                                '   This Leg                   Leg Unknown
                                If LegNdx <> curLegIndex AndAlso (PressureComplete(curLegIndex) = -1) Then
                                    If (JctObj(JctNdx).JctType = JunctionModelEnum.ThreeWayValveJct And JctObj(JctNdx).SpecialConditionSolver >= 3) Then
                                        If ThreeWayValveCanPassPressure(LegNdx, curLegIndex, JctNdx) Then
                                            ' Can be solved for but not yet
                                            PressureState = -1
                                            Exit For
                                        End If
                                    ElseIf JctObj(JctNdx).JctType = JunctionModelEnum.ThreeWayPointJct Then
                                        PressureState = 0
                                    Else
                                        '   At least one pressure unknown and unsolvable through continuity
                                        PressureState = -1
                                        Exit For
                                    End If
                                End If
                            Next
                        End If

                        If JctObj(JctNdx).SpecialConditionSolver = 1 Then
                            If JctObj(JctNdx).JctType = JunctionModelEnum.HeadLossJct And JctObj(JctNdx).NumberOfPipes > 1 Then
                                'Do nothing
                            ElseIf JctObj(JctNdx).JctType = JunctionModelEnum.FlowJct Then
                                If JctObj(JctNdx).JFlowKnown.UseReferencePressure = 0 Then
                                    PressureState = 0
                                End If

                            Else
                                PressureState = 0
                            End If

                        ElseIf JctObj(JctNdx).JctType = JunctionModelEnum.DynamicValveJct AndAlso Not JctIsPDCV(JctNdx) Then  'Not PDCVs
                            'This special condition is not used for PDCVs,
                            'and probably should be, but not sure if it causes problems or not. 
                            If JctObj(JctNdx).ModelStatus = 6 Then   'VFDCheckValve
                                'NOT ESTABLISHED LEG                     'Valve closed or checkvalve
                                '6-18-12 For VFD check valve, should allow for selection of pressure state
                                'Don't do anything, controlled or backflowpreventer
                            ElseIf JctObj(JctNdx).ModelStatus = 2 Then

                            ElseIf JctObj(JctNdx).ModelStatus = 3 Or JctObj(JctNdx).ModelStatus = 4 Then
                                If WORKMOD.IsObjClosedByItself(objtypesEnum.objtypeJct, JctObj(JctNdx).Number, JctObj(JctNdx).JctClosedBy) Then
                                    PressureState = 0
                                ElseIf JctObj(JctNdx).JControlValve.FailureActionInletSolver <> 0 AndAlso Not JctObj(JctNdx).JControlValve.AlwaysControl Then 'Valve open
                                Else
                                    PressureState = 0
                                End If
                            Else
                                PressureState = 0
                            End If
                        ElseIf JctObj(JctNdx).JctType = JunctionModelEnum.PumpJct Then

                            If JctObj(JctNdx).SpecialConditionSolver <> 2 And Not IsSubmergedPump(JctNdx) Then
                                PressureState = 0
                            ElseIf JctObj(JctNdx).ModelStatus = 5 Then
                                PressureState = 0     'Pump on which the available flow is the basis for change
                            End If
                        ElseIf JctObj(JctNdx).JctType = JunctionModelEnum.ThreeWayValveJct Then

                            ' The first end is matched on the leg's first pipe and the second end
                            ' on its last pipe, against the valve's outlet pipes 2 and 3.
                            If Legndx2 = 1 Then
                                'Summation of lines entering branch nodes only done if the first leg on the
                                'three way valve node is done.  If the summed is done after the first leg then
                                'it leaves only one known complete leg and isolates the remaining legs.
                                'If you do the summed leg first then you are not using any actual leg
                                'I am undecided which way to go
                                'For now, I think that if the valve line out branch is the summed leg then
                                'all 3 legs might as well be solved at the same time.  For this reason
                                'I will do the fist leg solution first. 
                                'Otherwise you leave only one summed leg which is only temporary
                                'and cannot be the reference leg for other solution changes

                                'Can set the pressure complete if the valve is on the output leg. 

                                If SolverLegObj(LegNdx).PipeIndex(1) = JctObj(JctNdx).PipeIndex(2) AndAlso (JctObj(JctNdx).SpecialConditionSolver = 3 Or JctObj(JctNdx).SpecialConditionSolver = 1) Then
                                    'Valve is on the pressure one at the path split
                                    PressureState = 0
                                ElseIf SolverLegObj(LegNdx).PipeIndex(1) = JctObj(JctNdx).PipeIndex(3) AndAlso (JctObj(JctNdx).SpecialConditionSolver = 4 Or JctObj(JctNdx).SpecialConditionSolver = 1) Then
                                    'Valve is on the pressure one at the path split
                                    PressureState = 0
                                End If


                            Else
                                ' Change the valid ending index for whether KeepBranch Is on or off
                                ' Lastpipeindex in this case does not set the end index at 2 when KeepBranch button is on
                                If SolverLegObj(LegNdx).LastPipeIndex(False) = JctObj(JctNdx).PipeIndex(2) AndAlso (JctObj(JctNdx).SpecialConditionSolver = 3 Or JctObj(JctNdx).SpecialConditionSolver = 1) Then
                                    'Valve is on the pressure one at the path split
                                    PressureState = 0

                                ElseIf SolverLegObj(LegNdx).LastPipeIndex(False) = JctObj(JctNdx).PipeIndex(3) AndAlso (JctObj(JctNdx).SpecialConditionSolver = 4 Or JctObj(JctNdx).SpecialConditionSolver = 1) Then
                                    'Valve is on the pressure one at the path split
                                    PressureState = 0
                                End If
                            End If

                        ElseIf JctObj(JctNdx).JctType = JunctionModelEnum.PsvPrvJct Then

                            If JctObj(JctNdx).SpecialConditionSolver <> 2 Then
                                PressureState = 0
                            End If

                        End If
                        ' The Boolean converts to -1 or 0 before the bitwise And. An end already
                        ' recorded in PressureComplete is not set twice.
                        If PressureState And (PressureComplete(LegNdx) <> Legndx2) Then

                            If JctObj(JctNdx).JctType = JunctionModelEnum.ThreeWayPointJct Then
                                ' Three-way points step through their partial states as each leg
                                ' is set, and reach Unknown only after all three legs are done.
                                If JctObj(JctNdx).SolutionStatus = JunctionSolutionStatusEnum.junctionSolutionStatusPartialFirstSolutionThree2OfThreeLegs Then
                                    If SolverLegObj(LegNdx).JctIndexAtEndPoint(2) = JctNdx Then
                                        JctObj(JctNdx).SolutionStatus = JunctionSolutionStatusEnum.junctionSolutionStatusPartialSecondSolutionOneLeg
                                    Else
                                        JctObj(JctNdx).SolutionStatus = JunctionSolutionStatusEnum.junctionSolutionStatusPartialSecondSolutionTwoLegs
                                    End If
                                ElseIf JctObj(JctNdx).SolutionStatus = JunctionSolutionStatusEnum.junctionSolutionStatusPartialSecondSolutionTwoLegs Then
                                    If SolverLegObj(LegNdx).JctIndexAtEndPoint(2) = JctNdx Then
                                        JctObj(JctNdx).SolutionStatus = JunctionSolutionStatusEnum.junctionSolutionStatusUnknown
                                    End If
                                ElseIf JctObj(JctNdx).SolutionStatus = JunctionSolutionStatusEnum.junctionSolutionStatusPartialSecondSolutionOneLeg Then
                                    If SolverLegObj(LegNdx).JctIndexAtEndPoint(1) = JctNdx Then
                                        JctObj(JctNdx).SolutionStatus = JunctionSolutionStatusEnum.junctionSolutionStatusUnknown
                                    End If
                                End If
                            Else
                                'Setting leg pressures makes every node and leg available for further solution.
                                JctObj(JctNdx).SolutionStatus = JunctionSolutionStatusEnum.junctionSolutionStatusUnknown
                            End If

                            SetLegPressures(LegNdx, JctNdx, Legndx2, LegPressureState)
                            ' A positive value means the other end was set earlier, so both ends
                            ' are now done.
                            If PressureComplete(LegNdx) > 0 Then
                                ' The leg is listed only if SetLegPressures left LegPressureState
                                ' at 0. LegDoneStatus -1 then stops the final loop from listing it
                                ' again.
                                If Not LegPressureState Then
                                    LegsComplete = LegsComplete + 1
                                    LegsPressureComplete(LegsComplete) = LegNdx
                                    SolverLegObj(LegNdx).LegDoneStatus = -1
                                End If
                                'also want only to increase progress if legspressurecomplete = false
                                LegPressureState = -1
                            Else
                                PressureComplete(LegNdx) = Legndx2
                            End If
                            ' Any end set in this pass earns another pass.
                            ProgressAtLastLegPass = -1 'True
                        End If

                        ' The leg drops back to -1, so it is skipped until a later pass makes it
                        ' eligible again.
                        If LegPressureState Then  'needed here as well
                            'Can not set the pressure through continuity for this leg, 
                            'try again in the next pass. 
                            PressureComplete(LegNdx) = -1
                            Exit For
                        End If
                    Next
                End If
            Next
        Loop



        'Remaining leg isolations after solution of initial sequence of legs pressures
        '----------------------------------------------------------------------------
        For LegNdx = 1 To NumSolverLegObjs
            ' Legs with only one end set, or still eligible, are added to the list once.
            If PressureComplete(LegNdx) <> -1 And SolverLegObj(LegNdx).LegDoneStatus <> -1 Then
                LegsComplete = LegsComplete + 1
                LegsPressureComplete(LegsComplete) = LegNdx
            End If
        Next
        ' The isolation step runs only when the list is not empty.
        If LegsComplete > 0 Then
            Call SetIsolatedLegsToNoSolution_Arrow(LegsComplete, LegsPressureComplete)
        End If
    End Sub

    Private Sub UpdateDependentFlows()
        '******************************************************************************************
        'Description:
        '
        'Variables:

        '******************************************************************************************
        Dim AllLegsComplete As Int32 = 0
        Dim TempSum As Double

        Dim LegNdx As Int32
        Dim Done As Boolean
        Dim j As Integer
        Dim LocalIndex As Integer
        Dim ValidSum As Boolean
        Dim i As Int32
        Dim JctNdx As Int32
        Dim LocalSign As Int32
        Dim legndx2 As Int32

        For LegNdx = 1 To NumSolverLegObjs
            Select Case SolverLegObj(LegNdx).LegType
                ' Dependent legs start as pending (0) and all others as solved (-1).
                ' AllLegsComplete becomes -1 when anything is pending.
                Case CLegObject.legtypeEnum.legtypeDependent, CLegObject.legtypeEnum.legtypeDependentDirect, CLegObject.legtypeEnum.legtypeDependentIndirect

                    SolverLegObj(LegNdx).LegDoneStatus = 0     ' In the process of being solved 
                    AllLegsComplete = -1
                Case Else

                    SolverLegObj(LegNdx).LegDoneStatus = -1  'Solved
            End Select
        Next

        ' This is a bitwise Not on an Int32: 0 gives -1 (True, nothing pending) and -1 gives 0.
        If Not AllLegsComplete Then
            ' Nothing to do
        Else

            ' First, set the dependent flow values for all of the
            ' directly dependent (PRV/PSV) as they are not Validsum
            ' dependent on any other dependent flows.
            '---------------------------------------------------
            Done = True
            ' Passes repeat while any leg was resolved. Each productive pass resolves at least one
            ' pending leg, so the loop ends.
            Do While Done
                Done = False
                For LegNdx = 1 To NumSolverLegObjs
                    With SolverLegObj(LegNdx)
                        If ((.LegType = CLegObject.legtypeEnum.legtypeDependent) Or (.LegType = CLegObject.legtypeEnum.legtypeDependentDirect)) And (.LegDoneStatus = 0) Then
                            'This type of leg should have a reference leg to the left direction.  
                            If JctIsPRV(.LastJctIndex) Then

                                ' The reference is the other leg at the PRV outlet, PSV inlet or
                                ' pressure-controlled pump. The code assumes that leg is in
                                ' LegsAtJct(1) or (2).
                                LocalIndex = JctObj(.LastJctIndex).LegsAtJct(1)
                                'If the leg is the one to the left use the other leg
                                If LocalIndex = LegNdx Then
                                    LocalIndex = JctObj(.LastJctIndex).LegsAtJct(2)
                                End If
                            ElseIf JctIsPSV(.FirstJctIndex) Then
                                LocalIndex = JctObj(.FirstJctIndex).LegsAtJct(1)

                                If LocalIndex = LegNdx Then
                                    LocalIndex = JctObj(.FirstJctIndex).LegsAtJct(2)
                                End If

                            ElseIf JctIsControlDischargePressurePump(.LastJctIndex) Then
                                LocalIndex = JctObj(.LastJctIndex).LegsAtJct(1)

                                If LocalIndex = LegNdx Then
                                    LocalIndex = JctObj(.LastJctIndex).LegsAtJct(2)
                                End If
                            ElseIf JctIsControlSuctionPressurePump(.FirstJctIndex) Then
                                LocalIndex = JctObj(.FirstJctIndex).LegsAtJct(1)

                                If LocalIndex = LegNdx Then
                                    LocalIndex = JctObj(.FirstJctIndex).LegsAtJct(2)
                                End If
                            Else
                                LocalIndex = 0
                            End If

                            If LocalIndex > 0 Then
                                'Changing the reference leg as defined above, don't know why it needs to be done.
                                If (Not SolverLegObj(LocalIndex).LegType = CLegObject.legtypeEnum.legtypeDependentDirect) Or
                                        (SolverLegObj(LocalIndex).LegType = CLegObject.legtypeEnum.legtypeDependentDirect And
                                        SolverLegObj(LocalIndex).LegDoneStatus = -1) Then

                                    ' A directly dependent leg takes the reference flow as is,
                                    ' since both legs carry the same flow through the device.
                                    .FlowLeg = SolverLegObj(LocalIndex).FlowLeg
                                    .LegDoneStatus = -1
                                    Done = True      ' Not done yet
                                End If
                            End If
                        End If
                    End With
                Next
            Loop
            ' Next, set the dependent flow values to the sum of the
            ' remaining legs in each case
            '---------------------------------------------------------
            Done = True   ' True
            Do While Done

                Done = False        'False
                For LegNdx = 1 To NumSolverLegObjs
                    With SolverLegObj(LegNdx)
                        If .LegType = CLegObject.legtypeEnum.legtypeDependentIndirect And .LegDoneStatus = 0 Then

                            For legndx2 = 1 To 2
                                'If it cannot be added then do the next jct
                                JctNdx = .JctIndexAtEndPoint(legndx2)
                                ' Heads without a special condition, flow junctions, tees and
                                ' three-way points without a special condition are never used for
                                ' continuity sums.
                                ValidSum = True


                                'Don't sum dependent indirect legs through heads.
                                With JctObj(JctNdx)
                                    Select Case .JctType
                                    'Arrows and heads are indirect dependent as well.
                                        Case JunctionModelEnum.HeadLossJct
                                            If .SpecialCondition = 0 Then
                                                ValidSum = False

                                            End If
                                        Case JunctionModelEnum.FlowJct
                                            ValidSum = False
                                        Case JunctionModelEnum.TeeJct
                                            ValidSum = False

                                        Case JunctionModelEnum.ThreeWayPointJct
                                            If .SpecialCondition = 0 Then
                                                'Three way point.
                                                ValidSum = False

                                            End If
                                    End Select
                                End With

                                If ValidSum Then

                                    ' A demand junction's own flow seeds the sum.
                                    If (JctObj(JctNdx).JctType = JunctionModelEnum.DemandJct And JctObj(JctNdx).FlowJct <> 0.0) Then
                                        ' If native demand, use the base value
                                        TempSum = JctObj(JctNdx).FlowJct
                                    Else
                                        TempSum = 0.0
                                    End If
                                    ' The sign defaults to +1 if this leg is not found in the
                                    ' junction's list.
                                    LocalSign = 1
                                    For j = 1 To JctObj(JctNdx).NumLegsAtJct
                                        LocalIndex = JctObj(JctNdx).LegsAtJct(j)
                                        If LegNdx = LocalIndex Then
                                            ' The leg whose value is to be set gets the negative of the sum
                                            '--------------------------------------------------------------
                                            '  PRESET                        UNPRESET
                                            LocalSign = Math.Sign(JctObj(JctNdx).LegsAtJctSigned(j))
                                            ' Summ all the other legs
                                        ElseIf SolverLegObj(LocalIndex).LegDoneStatus = -1 Then
                                            '  UNPRESET                  PRESET

                                            If (SolverLegObj(LocalIndex).LegType >= CLegObject.legtypeEnum.legtypeDependent) And Not SolverLegObj(LocalIndex).LegType = CLegObject.legtypeEnum.legtypeTopping And Not JctIsPRV(JctNdx) And Not JctIsPSV(JctNdx) AndAlso PumpMod.PumpCtrlState(JctNdx) <= PumpCtrlStateEnum.off Then

                                                '   Still need to exclude control valves with special controls
                                                '   As of 4/3/09                   Should exclude header junctions
                                                '  Dependent, or directly dependent         Not a toppings
                                                '   As of 4/3/09                     Not a PRV             Not a PSV
                                                TempSum = TempSum + SolverLegObj(LocalIndex).FlowLeg * Math.Sign(JctObj(JctNdx).LegsAtJctSigned(j))
                                            Else
                                                ValidSum = False
                                                Exit For
                                            End If
                                        Else
                                            ValidSum = False      'only exit if a leg is unknown
                                            Exit For
                                        End If
                                    Next
                                    If ValidSum Then
                                        ' Continuity sets this leg to minus the signed sum of the
                                        ' others. For example, a sum of 30 with sign +1 gives -30,
                                        ' and with sign -1 gives +30.
                                        .FlowLeg = TempSum * -LocalSign
                                        .LegDoneStatus = -1
                                        Done = True
                                        ' The first end that sums validly settles the leg; the
                                        ' other end is not checked.
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                    End With
                Next
            Loop
        End If
    End Sub

#End Region
End Module
