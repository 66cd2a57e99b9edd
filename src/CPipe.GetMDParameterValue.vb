' Builds the display text for one property of a pipe, chosen by a numeric model data ID. One large
' Select Case reads this pipe's own fields and properties, plus shared settings in
' COMPDATA.SystemData and COMPDATA.OutputData, the OUTPUT heat transfer flag and the Optimization
' module. The selected value is usually formatted with ToSTR and joined to its unit string by one
' space. When UnitsExist rejects that unit string, the localized Undefined or NotApplicable text
' from GetString is returned instead. No field is assigned anywhere in the file, so calls need no
' particular order, and every result depends only on the state at the moment of the call.
Option Strict Off
Option Explicit On

Imports ArrowCOMLib
Imports MHTData

Partial Friend Class CPipe
	
	''' <summary>
	''' Returns the text by assigning to the function name. Each handled ID assigns exactly one
	''' branch, and inner Select blocks that lack a Case Else can leave the result unassigned.
	''' </summary>
	Friend Function GetMDParameterValue(ByVal ModelDataID As Integer) As String
		
        'get the requested value from the object's variable
        '***********************************************************
        Select Case ModelDataID
            Case 1
                ' ID 1 returns the stored name unchanged, with no Undefined fallback, so an empty
                ' name gives an empty result.
                GetMDParameterValue = mvarName
            Case 10
                ' ID 10 turns the Defined flag into the localized Yes or No resource text.
                If Defined Then
                    GetMDParameterValue = My.Resources.Strings.Yes_Renamed
                Else
                    GetMDParameterValue = My.Resources.Strings.No_Renamed
                End If
            Case 7
                ' ID 7 uses the pattern most unit-bearing IDs follow: value, one space, unit text.
                ' When UnitsExist fails for the unit string, the whole result becomes Undefined.
                ' The value comes from LengthTotal rather than a stored field.
                If UnitsExist(mvarLengthUnits) Then
                    GetMDParameterValue = ToSTR(LengthTotal) & " " & mvarLengthUnits
                Else
                    GetMDParameterValue = GetString(Undefined)
                End If
            Case 9
                ' ID 9 applies the same units check to the stored inside diameter value and its
                ' units.
                If UnitsExist(mvarIDUnits) Then
                    GetMDParameterValue = ToSTR(mvarID) & " " & mvarIDUnits
                Else
                    GetMDParameterValue = GetString(Undefined)
                End If
            Case 11
                Dim sRoughness As String
                ' ID 11 first builds a prefix: the roughness database name, or the Unspecified
                ' text when that name is empty, always followed by " - ".
                sRoughness = ""
                If EmptyString(mvarRoughnessDB) Then
                    sRoughness = sRoughness & GetString(Unspecified) & " - "
                Else
                    sRoughness = sRoughness & mvarRoughnessDB & " - "
                End If
                ' The text after the prefix depends on the roughness type. Absolute and database
                ' roughness need a unit string, while Eps/D is a ratio shown with a literal label
                ' and no units check.
                Select Case mvarRoughnessType
                    Case psRoughnessTypeEnum.psRoughnessAbsolute, psRoughnessTypeEnum.psRoughnessDB
                        If UnitsExist(mvarRoughnessUnits) Then
                            GetMDParameterValue = sRoughness & ToSTR(mvarRoughness) & " " & mvarRoughnessUnits
                        Else
                            GetMDParameterValue = sRoughness & GetString(Undefined)
                        End If
                    Case psRoughnessTypeEnum.psRoughnessEpsOverD
                        GetMDParameterValue = sRoughness & ToSTR(mvarRoughness) & " " & "Eps/D"
                    Case psRoughnessTypeEnum.psRoughnessSmooth
                        GetMDParameterValue = sRoughness & "Smooth"
                    Case psRoughnessTypeEnum.psRoughnessHazenWilliams
                        ' Hazen-Williams and explicit f add the number only when it is positive.
                        ' For example, database "Steel" with a value of 130 gives "Steel - " &
                        ' ToSTR(130) & " C Hazen-Williams", while a value of 0 gives "Steel - C
                        ' Hazen-Williams".
                        If mvarRoughness > 0 Then sRoughness = sRoughness & ToSTR(mvarRoughness) & " "
                        GetMDParameterValue = sRoughness & "C Hazen-Williams"
                    Case psRoughnessTypeEnum.psRoughnessExplicitF
                        If mvarRoughness > 0 Then sRoughness = sRoughness & ToSTR(mvarRoughness) & " "
                        GetMDParameterValue = sRoughness & "Explicit f"
                    Case psRoughnessTypeEnum.psRoughnessFrictionless
                        GetMDParameterValue = sRoughness & "Frictionless"
                    Case psRoughnessTypeEnum.psRoughnessMITCrudeOil
                        GetMDParameterValue = sRoughness & "MIT Crude Oil"
                    Case psRoughnessTypeEnum.psRoughnessMillerTurbulent
                        GetMDParameterValue = sRoughness & "Miller Turbulent"
                    Case psRoughnessTypeEnum.psRoughnessWeymouth
                        ' Weymouth and Panhandle ignore the prefix and return only the method
                        ' name, with a tab character on each side.
                        GetMDParameterValue = vbTab & "Weymouth" & vbTab
                    Case psRoughnessTypeEnum.psRoughnessPanhandle
                        GetMDParameterValue = vbTab & "Panhandle" & vbTab
                    Case Else
                        ' Any roughness type not listed above, including an out-of-range value,
                        ' gives the prefix followed by Undefined.
                        GetMDParameterValue = sRoughness & GetString(Undefined)
                End Select
            Case 13
                ' ID 13 depends on the system-wide loss factor method, not only on this pipe. Both
                ' equivalent-length variants show a length, and every other method shows the loss
                ' value.
                Select Case COMPDATA.SystemData.AltLossFactorMethod
                    Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                        'if using equiv length - display the combined equiv length instead of losses
                        If PipeTotalEquivLengthFeet > 0 Then
                            Dim conversionFactor As Single
                            Dim conversionUnits As String
                            If COMPDATA.SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_Metric Then
                                ' In metric mode, the length in feet is multiplied by whatever
                                ' UNITS.Convert_From_Feet("meters") returns. The variable named
                                ' conversionFactor holds the converted length, not the factor, and
                                ' it is a Single.
                                conversionFactor = UNITS.Convert_From_Feet("meters") * PipeTotalEquivLengthFeet
                                conversionUnits = "meters"
                            Else
                                conversionFactor = PipeTotalEquivLengthFeet
                                conversionUnits = "feet"
                            End If

                            ' The "####0.00" format always prints two decimals. For example, 12.5
                            ' in the English method gives "12.50 feet", and a value of 0.3 gives
                            ' "0.30".
                            GetMDParameterValue = Format(conversionFactor, "####0.00") & " " & conversionUnits
                        Else
                            GetMDParameterValue = GetString(NotApplicable)
                        End If
                    Case Else
                        ' For the other methods, a pipe with dynamic losses shows the Variable
                        ' text in place of the stored loss value.
                        If Me.PipeHasDynamicLosses() Then
                            GetMDParameterValue = GetString(Variable_Renamed)
                        Else
                            GetMDParameterValue = ToSTR(mvarLosses)
                        End If
                End Select
            Case 53
                ' IDs 53, 54 and 51 pass design factor values straight through ToSTR. ID 53
                ' queries DesignFactor with diaInput.
                GetMDParameterValue = ToSTR(DesignFactor(diaChangeEnum.diaInput))
            Case 54
                GetMDParameterValue = ToSTR(DesignFactorLosses)
            Case 51
                GetMDParameterValue = ToSTR(DesignFactorHeatTransfer)
            Case 104    ' Colebrook design factor (scaling factor in ArrowAPI-NET)
                ' ID 104 reports the scaling factor queried with diaInput, and the same factor
                ' drives the diameter shown for ID 105.
                GetMDParameterValue = ToSTR(ScalingFactor(diaChangeEnum.diaInput))
            Case 105    ' Colebrook roughness
                ' ID 105 is gated on the inside-diameter units, because its result is a diameter
                ' in those units.
                If UnitsExist(mvarIDUnits) Then
                    Dim scaledDia As Single
                    ' A positive scaling factor reduces the diameter by that percentage. For
                    ' example, an ID of 10 with a factor of 5 gives 10 * (100 - 5) / 100 = 9.5. A
                    ' factor of zero or less leaves the diameter unchanged.
                    If ScalingFactor(diaChangeEnum.diaInput) > 0 Then
                        ' The arithmetic uses Double literals, and the result is then stored in a
                        ' Single before formatting.
                        scaledDia = mvarID * (100.0# - ScalingFactor(diaChangeEnum.diaInput)) / 100.0#
                    Else
                        scaledDia = mvarID
                    End If
                    GetMDParameterValue = ToSTR(scaledDia) & " " & mvarIDUnits
                Else
                    GetMDParameterValue = GetString(Undefined)
                End If
            Case 12
                ' ID 12 shows the count of parallel pipes as a plain number, with no units.
                GetMDParameterValue = ToSTR(mvarNumParallelPipes)
            Case 121
                ' ID 121 shows the percentage only when it is positive. A zero or negative value
                ' is reported with the NotUsed resource text.
                If PartialFullPct > 0 Then
                    GetMDParameterValue = ToSTR(PartialFullPct)
                Else
                    GetMDParameterValue = My.Resources.Strings.NotUsed.ToString
                End If
            Case 136 'wavespeed source
                ' ID 136 reports UserSpecified only for GlobalUserSpecifiedSource. Every other
                ' source value is reported as Calculated.
                If WavespeedSource = wavespeedSourceEnum.GlobalUserSpecifiedSource Then
                    GetMDParameterValue = GetString(UserSpecified)
                Else
                    GetMDParameterValue = GetString(Calculated)
                End If
            Case 135  'wavespeed value
                ' ID 135 falls back to NotApplicable rather than Undefined when the wavespeed
                ' units are missing.
                If UnitsExist(WavespeedUnits) Then
                    GetMDParameterValue = ToSTR(Wavespeed) & " " & WavespeedUnits
                Else
                    GetMDParameterValue = GetString(NotApplicable)
                End If
            Case 137 'impedance value
                ' ID 137 is shown only when B is positive. Its unit text comes from the
                ' ImpedanceUserUnits() call rather than from a stored string.
                If B > 0 Then
                    GetMDParameterValue = ToSTR(ImpedanceUserValue) & " " & ImpedanceUserUnits()
                Else
                    GetMDParameterValue = GetString(NotApplicable)
                End If
            Case 28 'initial fluid flow
                ' ID 28 formats InitialFlow with FormattedNumber, passing it three times along
                ' with the output digit count. This formatting runs before the units check, so it
                ' happens even when the result becomes NotApplicable.
                Dim initialFlowVal As String = FormattedNumber(InitialFlow, InitialFlow, InitialFlow, COMPDATA.OutputData.Digits)
                If UnitsExist(InitialFlowUnits) Then
                    GetMDParameterValue = initialFlowVal & " " & InitialFlowUnits
                Else
                    GetMDParameterValue = GetString(NotApplicable)
                End If
            Case 40 ' Upstream/downstream jct labels
                Dim jctLabelString = ""
                ' ID 40 prints each junction label only when it is positive; otherwise it prints
                ' "None". For example, upstream 3 and downstream 0 give ToSTR(3) & ", None".
                If UpstreamJctLabel > 0 Then
                    jctLabelString &= ToSTR(UpstreamJctLabel) & ", "
                Else
                    jctLabelString &= "None, "
                End If

                If DownstreamJctLabel > 0 Then
                    jctLabelString &= ToSTR(DownstreamJctLabel)
                Else
                    jctLabelString &= "None"
                End If

                GetMDParameterValue = jctLabelString

            Case 8
                ' ID 8 delegates the whole geometry description to GeometryText.
                GetMDParameterValue = GeometryText(Geometry)
            Case 4
                ' ID 4 runs the material name itself through UnitsExist. When the check fails, it
                ' shows UserSpecified, not Undefined as IDs 5 and 6 do.
                If Not UnitsExist(Material) Then
                    GetMDParameterValue = GetString(UserSpecified)
                Else
                    GetMDParameterValue = Material
                End If
            Case 5
                ' IDs 5 and 6 return the size or material type text itself when it passes
                ' UnitsExist, and Undefined otherwise.
                If UnitsExist(Size) Then
                    GetMDParameterValue = Size
                Else
                    GetMDParameterValue = GetString(Undefined)
                End If
            Case 6
                If UnitsExist(MaterialType) Then
                    GetMDParameterValue = MaterialType
                Else
                    GetMDParameterValue = GetString(Undefined)
                End If
            Case 25
                ' ID 25 maps each heat transfer model to its localized label. There is no Case
                ' Else, so a model value outside these eight returns Nothing.
                Select Case HeatTransferModel
                    Case HeatTransferModelEnum.htmAdiabatic
                        GetMDParameterValue = GetString(Adiabatic)
                    Case HeatTransferModelEnum.htmIsothermal
                        GetMDParameterValue = GetString(Isothermal)
                    Case HeatTransferModelEnum.htmKnownHeatFlux
                        GetMDParameterValue = GetString(HeatFlux)
                    Case HeatTransferModelEnum.htmHeatRate
                        GetMDParameterValue = GetString(HeatRate)
                    Case HeatTransferModelEnum.htmConvectiveHeatTransfer
                        GetMDParameterValue = GetString(ConvectiveHeatTransfer)
                    Case HeatTransferModelEnum.htmConvectiveHeatTransferAndKnownFlux
                        GetMDParameterValue = GetString(ConvectiveHTWithKnownHF)
                    Case HeatTransferModelEnum.htmHTWithTracing
                        GetMDParameterValue = GetString(ConvectiveHTandTracing)
                    Case HeatTransferModelEnum.htmBuriedPipe
                        GetMDParameterValue = GetString(BuriedPipe)
                End Select
            Case 27
                ' ID 27 checks the convective-plus-known-flux model first. It shows the heat flux
                ' field through Visual Basic's implicit string conversion rather than ToSTR, so
                ' the number formatting can differ from other IDs.
                If HeatTransferModel = HeatTransferModelEnum.htmConvectiveHeatTransferAndKnownFlux Then
                    If UnitsExist(mvarHeatFluxWithConvectionUnits) Then
                        GetMDParameterValue = mvarHeatFluxWithConvection & " " & mvarHeatFluxWithConvectionUnits
                    Else
                        GetMDParameterValue = GetString(Undefined)
                    End If
                ElseIf UnitsExist(mvarU_Units) Then
                    If HeatTransferModel = HeatTransferModelEnum.htmKnownHeatFlux Or HeatTransferModel = HeatTransferModelEnum.htmHeatRate Then
                        GetMDParameterValue = ToSTR(U) & " " & mvarU_Units
                    Else
                        GetMDParameterValue = GetString(Undefined)
                    End If
                Else
                    GetMDParameterValue = GetString(NotApplicable)
                End If
            Case 26
                ' ID 26: when the ambient temperature units are missing, a VariableProperties
                ' setting above 1 gives Undefined, and any lower setting gives NotApplicable.
                If UnitsExist(mvarAmbientTemperatureUnits) Then
                    GetMDParameterValue = ToSTR(mvarAmbientTemperature) & " " & mvarAmbientTemperatureUnits
                Else
                    If COMPDATA.SystemData.VariableProperties > 1 Then
                        GetMDParameterValue = GetString(Undefined)
                    Else
                        GetMDParameterValue = GetString(NotApplicable)
                    End If
                End If

            Case 142 'ambient fluid name
                ' ID 142 returns the ambient fluid name as stored, with no fallback text for an
                ' empty name.
                GetMDParameterValue = AmbientFluidName

            Case 141 'ambient fluid velocity
                ' ID 141 uses the usual value-plus-units pattern, with Undefined when the velocity
                ' units are missing.
                If UnitsExist(AmbientFluidVelocityUnits) Then
                    GetMDParameterValue = ToSTR(AmbientFluidVelocity) & " " & AmbientFluidVelocityUnits
                Else
                    GetMDParameterValue = GetString(Undefined)
                End If
            Case 144 'heat flux with conv
                ' ID 144 reads the same heat flux field as ID 27, but only under the tracing
                ' model. Every other model gives NotApplicable.
                If HeatTransferModel = HeatTransferModelEnum.htmHTWithTracing Then
                    If UnitsExist(mvarHeatFluxWithConvectionUnits) Then
                        GetMDParameterValue = mvarHeatFluxWithConvection & " " & mvarHeatFluxWithConvectionUnits
                    Else
                        GetMDParameterValue = GetString(Undefined)
                    End If
                Else
                    GetMDParameterValue = GetString(NotApplicable)
                End If
            Case 146 ' selectable option: type = tracing source
                If HeatTransferModel = HeatTransferModelEnum.htmHTWithTracing Then
                    ' ID 146 shows the literal "Flux" only for TraceTypeEnum.Flux. Every other
                    ' trace type reads "Power and Number Turns".
                    If TraceType = TraceTypeEnum.Flux Then
                        GetMDParameterValue = "Flux"
                    Else
                        GetMDParameterValue = "Power and Number Turns"
                    End If
                Else
                    GetMDParameterValue = GetString(NotApplicable)
                End If
            Case 147 'Tracing Power per Len
                If HeatTransferModel = HeatTransferModelEnum.htmHTWithTracing Then
                    If UnitsExist(PowerPerLenUnits) Then
                        ' ID 147 joins PowerPerLen by implicit conversion, not ToSTR, so its
                        ' formatting follows Visual Basic's default number-to-string rules.
                        GetMDParameterValue = PowerPerLen & " " & PowerPerLenUnits
                    Else
                        GetMDParameterValue = GetString(Undefined)
                    End If
                Else
                    GetMDParameterValue = GetString(NotApplicable)
                End If
            Case 148 'number of turns per length
                If HeatTransferModel = HeatTransferModelEnum.htmHTWithTracing Then
                    If UnitsExist(NumTurnsPerLenUnits) Then
                        ' ID 148 inserts " turns/" between the count and its unit. For example, a
                        ' count of 2 with unit "ft" gives "2 turns/ft" through implicit
                        ' conversion.
                        GetMDParameterValue = NumTurnsPerLen & " turns/" & NumTurnsPerLenUnits
                    Else
                        GetMDParameterValue = GetString(Undefined)
                    End If
                Else
                    GetMDParameterValue = GetString(NotApplicable)
                End If
            Case 70 'heat transfer coefficients
                ' ID 70 builds a multi-line summary of the heat transfer layers. If heat transfer
                ' is not modeled, the result is a short first-insulation summary; the modeled case
                ' depends on the pipe's model.
                If OUTPUT.IsHeatTransferModeled Then
                    Dim sProperty As String
                    sProperty = ""

                    ' Only these four convective models list every layer: inside, wall, each
                    ' insulation layer and external. The other modeled cases print fixed N/A
                    ' lines.
                    If HeatTransferModel = HeatTransferModelEnum.htmConvectiveHeatTransfer Or HeatTransferModel = HeatTransferModelEnum.htmConvectiveHeatTransferAndKnownFlux Or HeatTransferModel = HeatTransferModelEnum.htmHTWithTracing Or HeatTransferModel = HeatTransferModelEnum.htmBuriedPipe Then
                        ' The header line lists the resistance geometry and three unit strings and
                        ' ends in vbNewLine. Each layer below then adds one line that also ends in
                        ' vbNewLine, except the last.
                        sProperty = sProperty & "Resistance Geometry = " & GetResistanceText(ResistanceGeometry) & ", "
                        sProperty = sProperty & "Convection Units = " & U_Units & ", "
                        sProperty = sProperty & "Conductivity Units = " & ConductivityUnits & ", "
                        sProperty = sProperty & "Thickness Units = " & ThicknessUnits & vbNewLine
                        With mvarHTResistance(HTPositionEnum.htpInside)
                            sProperty = sProperty & "Internal: Applied = " & GetAppliedYesNo(.Applied)
                            If .Applied Then
                                sProperty = sProperty & ", Area Ratio = " & ToSTR(.HTAreaRatio) & ", "
                                ' When ConductivitySourceType is 1, ConvectionCoeff is read as a
                                ' selector: 0 gives the Dittus-Boelter model text and 1 gives the
                                ' Gnielinski text. Any other value adds no coefficient text.
                                If .ConductivitySourceType = 1 Then
                                    If .ConvectionCoeff = 0 Then
                                        sProperty = sProperty & "Convection Coeff. = " & GetInternalConvectionModelText(pipeIntConvectionEnum.pipeIntConvectionDittusBoelter) & vbNewLine
                                    ElseIf .ConvectionCoeff = 1 Then
                                        sProperty = sProperty & "Convection Coeff. = " & GetInternalConvectionModelText(pipeIntConvectionEnum.pipeIntConvectionGnielinski) & vbNewLine
                                    End If
                                Else
                                    ' For any other source type, the coefficient is printed as a
                                    ' number.
                                    sProperty = sProperty & "Convection Coeff. = " & ToSTR(.ConvectionCoeff) & vbNewLine
                                End If
                            Else
                                sProperty = sProperty & vbNewLine
                            End If
                        End With
                        With mvarHTResistance(HTPositionEnum.htpPipeWall)
                            sProperty = sProperty & "Wall: Applied = " & GetAppliedYesNo(.Applied)
                            If .Applied Then
                                sProperty = sProperty & ", Area Ratio = " & ToSTR(.HTAreaRatio) & ", Conductivity = "
                                ' The wall shows its numeric conductivity only for the
                                ' user-specified source. Otherwise it shows the trimmed source
                                ' name.
                                If .ConductivitySourceType = psIH_UserSpecifiedSource Then
                                    sProperty = sProperty & ToSTR(.Conductivity) & vbNewLine
                                Else
                                    sProperty = sProperty & .ConductivitySourceName.Trim & vbNewLine
                                End If
                            Else
                                sProperty = sProperty & vbNewLine
                            End If
                        End With

                        Dim ii As Integer
                        ' Loops inclusively over the insulation positions. The number printed
                        ' after "Insulation" is the loop index minus 2.
                        For ii = HTPositionEnum.htpInsulation_First To HTPositionEnum.htpInsulation_Last
                            With mvarHTResistance(ii)
                                sProperty = sProperty & "Insulation " & ii - 2 & ": Applied = " & GetAppliedYesNo(.Applied)
                                If .Applied Then
                                    ' The flag compares against InternalType.InternalInsulation.
                                    ' Any other value is labelled "External".
                                    If mvarHTResistance(ii).InternalResistanceFlag = InternalType.InternalInsulation Then
                                        sProperty = sProperty & ", " & "Internal"
                                    Else
                                        sProperty = sProperty & ", " & "External"
                                    End If
                                    sProperty = sProperty & ", Area Ratio = " & ToSTR(.HTAreaRatio)
                                    sProperty = sProperty & ", Thickness = " & ToSTR(.Thickness)
                                    If .ConductivitySourceType = psIH_UserSpecifiedSource Then
                                        sProperty = sProperty & ", Conductivity = " & ToSTR(.Conductivity) & vbNewLine
                                    Else
                                        sProperty = sProperty & ", Conductivity = " & .ConductivitySourceName.Trim & vbNewLine
                                    End If
                                Else
                                    sProperty = sProperty & vbNewLine
                                End If
                            End With
                        Next
                        ' The external line is the last one and has no trailing newline. For
                        ' buried pipes it stops after the area ratio and omits the coefficient.
                        With mvarHTResistance(HTPositionEnum.htpExternal)
                            sProperty = sProperty & "External: Applied = " & GetAppliedYesNo(.Applied)
                            If .Applied Then
                                sProperty = sProperty & ", Area Ratio = " & ToSTR(.HTAreaRatio)
                                If HeatTransferModel <> HeatTransferModelEnum.htmBuriedPipe Then
                                    ' For the other models, a user-specified source prints the
                                    ' coefficient as a number. Otherwise the coefficient is
                                    ' rounded by NearInteger and used to look up the external
                                    ' convection model text.
                                    If HTResistance(HTPositionEnum.htpExternal).ConductivitySourceType = psIH_UserSpecifiedSource Then
                                        sProperty = sProperty & ", Convection Coeff. = " & ToSTR(.ConvectionCoeff)
                                    Else
                                        sProperty = sProperty & ", Convection Coeff. = " & GetExternalConvectionModelText(NearInteger(.ConvectionCoeff, True))
                                    End If
                                End If
                            End If
                        End With
                        GetMDParameterValue = sProperty
                    Else
                        ' Modeled but non-convective: the result has no resistance geometry or
                        ' unit header lines, only thickness units. It prints fixed N/A lines for
                        ' the inside, wall, insulation 2 and 3 and external layers, and details
                        ' only insulation 1.
                        sProperty = sProperty & "Thickness Units = " & ThicknessUnits & vbNewLine
                        sProperty = sProperty & "Internal: N/A" & vbNewLine
                        sProperty = sProperty & "Wall: N/A" & vbNewLine
                        With mvarHTResistance(HTPositionEnum.htpInsulation_First)
                            sProperty = sProperty & "Insulation 1: Applied = " & GetAppliedYesNo(.Applied)
                            If .Applied Then
                                If mvarHTResistance(HTPositionEnum.htpInsulation_First).InternalResistanceFlag = InternalType.InternalInsulation Then
                                    sProperty = sProperty & ", " & "Internal"
                                Else
                                    sProperty = sProperty & ", " & "External"
                                End If
                                sProperty = sProperty & ", Area Ratio = " & ToSTR(.HTAreaRatio)
                                sProperty = sProperty & ", Thickness = " & ToSTR(.Thickness)
                                If .ConductivitySourceType = psIH_UserSpecifiedSource Then
                                    sProperty = sProperty & ", Conductivity = " & ToSTR(.Conductivity) & vbNewLine
                                Else
                                    sProperty = sProperty & ", Conductivity = " & .ConductivitySourceName.Trim & vbNewLine
                                End If
                            Else
                                sProperty = sProperty & vbNewLine
                            End If
                        End With
                        sProperty = sProperty & "Insulation 2: N/A" & vbNewLine
                        sProperty = sProperty & "Insulation 3: N/A" & vbNewLine
                        sProperty = sProperty & "External: N/A"
                        GetMDParameterValue = sProperty
                    End If
                Else
                    Dim sHT As String
                    ' Not modeled: only the thickness units and insulation 1 are described. The
                    ' area ratio is omitted, and a user-specified conductivity shows the literal
                    ' "User Specified" instead of its number.
                    sHT = "Thickness Units = " & ThicknessUnits & vbNewLine
                    With mvarHTResistance(HTPositionEnum.htpInsulation_First)
                        sHT = sHT & "Insulation 1: Applied = " & GetAppliedYesNo(.Applied)
                        If .Applied Then
                            If mvarHTResistance(HTPositionEnum.htpInsulation_First).InternalResistanceFlag = InternalType.InternalInsulation Then
                                sHT = sHT & ", " & "Internal"
                            Else
                                sHT = sHT & ", " & "External"
                            End If
                            sHT = sHT & ", Thickness = " & ToSTR(.Thickness)
                            sHT = sHT & ", Conductivity = "
                            If .ConductivitySourceType = psIH_UserSpecifiedSource Then
                                sHT = sHT & "User Specified"
                            Else
                                sHT = sHT & .ConductivitySourceName.Trim
                            End If
                        End If
                    End With
                    GetMDParameterValue = sHT
                End If
            Case 143 'pipe soil cond & depth
                Dim soilProps As String = ""
                ' ID 143 takes the soil conductivity and depth from the external layer entry. When
                ' the units are missing, that layer's Applied flag picks Undefined if applied and
                ' NotApplicable if not.
                If UnitsExist(ConductivityUnits) Then
                    soilProps &= "Conductivity = " & ToSTR(HTResistance(HTPositionEnum.htpExternal).Conductivity) & " " & ConductivityUnits & ", "
                Else
                    If mvarHTResistance(HTPositionEnum.htpExternal).Applied Then
                        soilProps &= "Conductivity = " & GetString(Undefined) & ", "
                    Else
                        soilProps &= "Conductivity = " & GetString(NotApplicable) & ", "
                    End If
                End If

                If UnitsExist(PipeSoilDepthUnits) Then
                    ' The soil depth is the external layer's Thickness value. A full result reads
                    ' "Conductivity = x units, Soil Depth = y units".
                    soilProps &= "Soil Depth = " & ToSTR(HTResistance(HTPositionEnum.htpExternal).Thickness) & " " & PipeSoilDepthUnits
                Else
                    If mvarHTResistance(HTPositionEnum.htpExternal).Applied Then
                        soilProps &= "Soil Depth = " & GetString(Undefined)
                    Else
                        soilProps &= "Soil Depth = " & GetString(NotApplicable)
                    End If
                End If
                GetMDParameterValue = soilProps
            Case 14
                ' ID 14 prefixes the AliasWithColon text only for native fluids with a name. Other
                ' fluid types with a name show it alone, and an empty name gives Undefined for any
                ' type. The And operator evaluates both operands.
                If FluidType = UNITS.FluidTypeEnum.Native_Renamed And Not EmptyString(FluidName) Then
                    GetMDParameterValue = GetString(AliasWithColon) & FluidName
                ElseIf Not EmptyString(FluidName) Then
                    GetMDParameterValue = FluidName
                Else
                    GetMDParameterValue = GetString(Undefined)
                End If
            Case 15
                ' IDs 15 to 19 each follow the value-plus-units pattern, with Undefined when the
                ' units are missing.
                If UnitsExist(FluidPressureUnits) Then
                    GetMDParameterValue = ToSTR(FluidPressure) & " " & FluidPressureUnits
                Else
                    GetMDParameterValue = GetString(Undefined)
                End If
            Case 16
                If UnitsExist(FluidTemperatureUnits) Then
                    GetMDParameterValue = ToSTR(FluidTemperature) & " " & FluidTemperatureUnits
                Else
                    GetMDParameterValue = GetString(Undefined)
                End If
            Case 17
                If UnitsExist(FluidDensityUnits) Then
                    GetMDParameterValue = ToSTR(FluidDensity) & " " & FluidDensityUnits
                Else
                    GetMDParameterValue = GetString(Undefined)
                End If
            Case 18
                If UnitsExist(FluidViscosityUnits) Then
                    GetMDParameterValue = ToSTR(FluidViscosity) & " " & FluidViscosityUnits
                Else
                    GetMDParameterValue = GetString(Undefined)
                End If
            Case 20
                ' ID 20 needs both the bulk modulus units and VariableProperties equal to
                ' RunAllEngineeringProperty. Without either condition it shows Undefined, even
                ' when the units exist.
                If UnitsExist(FluidBulkModulusUnits) And COMPDATA.SystemData.VariableProperties = PropertyModelOptions.RunAllEngineeringProperty Then
                    GetMDParameterValue = ToSTR(FluidBulkModulus) & " " & FluidBulkModulusUnits
                Else
                    GetMDParameterValue = GetString(Undefined)
                End If
            Case 19
                If UnitsExist(FluidVaporPressureUnits) Then
                    GetMDParameterValue = ToSTR(FluidVaporPressure) & " " & FluidVaporPressureUnits
                Else
                    GetMDParameterValue = GetString(Undefined)
                End If
            Case 55 'First Dimension
                ' IDs 55 to 67 read two dimension fields shared by all non-cylindrical shapes, and
                ' each ID applies to one geometry. If the geometry matches and units exist, the
                ' value is shown; if it matches without units, Undefined; any other geometry gives
                ' NotApplicable.
                If UnitsExist(NonCylinderDimension1Units) And Geometry = eGeometry.eRectangle Then
                    GetMDParameterValue = ToSTR(NonCylinderDimension1) & " " & NonCylinderDimension1Units
                ElseIf Geometry = eGeometry.eRectangle Then
                    GetMDParameterValue = GetString(Undefined)
                Else
                    GetMDParameterValue = GetString(NotApplicable)
                End If
            Case 56 'Second Dimension
                If UnitsExist(NonCylinderDimension2Units) And Geometry = eGeometry.eRectangle Then
                    GetMDParameterValue = ToSTR(NonCylinderDimension2) & " " & NonCylinderDimension2Units
                ElseIf Geometry = eGeometry.eRectangle Then
                    GetMDParameterValue = GetString(Undefined)
                Else
                    GetMDParameterValue = GetString(NotApplicable)
                End If
            Case 66 'First Dimension - Circular Tunnel (Lined)
                ' IDs 66 and 67 show the same shared dimensions for the lined circular tunnel
                ' geometry.
                If UnitsExist(NonCylinderDimension1Units) And Geometry = eGeometry.eCircTunnelLined Then
                    GetMDParameterValue = ToSTR(NonCylinderDimension1) & " " & NonCylinderDimension1Units
                ElseIf Geometry = eGeometry.eCircTunnelLined Then
                    GetMDParameterValue = GetString(Undefined)
                Else
                    GetMDParameterValue = GetString(NotApplicable)
                End If
            Case 67 'Second Dimension - Circular Tunnel (Lined)
                If UnitsExist(NonCylinderDimension2Units) And Geometry = eGeometry.eCircTunnelLined Then
                    GetMDParameterValue = ToSTR(NonCylinderDimension2) & " " & NonCylinderDimension2Units
                ElseIf Geometry = eGeometry.eCircTunnelLined Then
                    GetMDParameterValue = GetString(Undefined)
                Else
                    GetMDParameterValue = GetString(NotApplicable)
                End If
            Case 57 ' First Dimension
                ' IDs 57 and 58 show the same shared dimensions for the elliptical geometry.
                If UnitsExist(NonCylinderDimension1Units) And Geometry = eGeometry.eElliptical Then
                    GetMDParameterValue = ToSTR(NonCylinderDimension1) & " " & NonCylinderDimension1Units
                ElseIf Geometry = eGeometry.eElliptical Then
                    GetMDParameterValue = GetString(Undefined)
                Else
                    GetMDParameterValue = GetString(NotApplicable)
                End If
            Case 58 ' Second Dimension
                If UnitsExist(NonCylinderDimension2Units) And Geometry = eGeometry.eElliptical Then
                    GetMDParameterValue = ToSTR(NonCylinderDimension2) & " " & NonCylinderDimension2Units
                ElseIf Geometry = eGeometry.eElliptical Then
                    GetMDParameterValue = GetString(Undefined)
                Else
                    GetMDParameterValue = GetString(NotApplicable)
                End If
            Case 59 'First Dimension
                ' Annular geometry has only the first-dimension ID here.
                If UnitsExist(NonCylinderDimension1Units) And Geometry = eGeometry.eAnnular Then
                    GetMDParameterValue = ToSTR(NonCylinderDimension1) & " " & NonCylinderDimension1Units
                ElseIf Geometry = eGeometry.eAnnular Then
                    GetMDParameterValue = GetString(Undefined)
                Else
                    GetMDParameterValue = GetString(NotApplicable)
                End If
            Case 130 'Wall Thickness
                ' IDs 130 and 131 use the plain value-plus-units pattern, with Undefined when the
                ' units are missing.
                If UnitsExist(WallThicknessUnits) Then
                    GetMDParameterValue = ToSTR(WallThickness) & " " & WallThicknessUnits
                Else
                    GetMDParameterValue = GetString(Undefined)
                End If
            Case 131 'Modulus of Elasticity
                If UnitsExist(ModulusElasticityUnits) Then
                    GetMDParameterValue = ToSTR(ModulusElasticity) & " " & ModulusElasticityUnits
                Else
                    GetMDParameterValue = GetString(Undefined)
                End If
            Case 132 'Poisson Ratio
                ' ID 132 shows the Poisson ratio, which has no units, only when it is positive.
                ' Zero or negative gives Undefined.
                If PoissonRatio > 0 Then
                    GetMDParameterValue = ToSTR(PoissonRatio)
                Else
                    GetMDParameterValue = GetString(Undefined)
                End If
            Case 133 'Restraint Type
                ' ID 133 passes False as the second argument to GetRestraintText.
                GetMDParameterValue = GetRestraintText(RestraintType, False)
            Case 134 'Restraint Value
                ' ID 134 shows the restraint value only when it is positive, and Undefined
                ' otherwise.
                If RestraintValue > 0 Then
                    GetMDParameterValue = ToSTR(RestraintValue)
                Else
                    GetMDParameterValue = GetString(Undefined)
                End If
            Case 145 'Rock/Soil Rigidity
                Dim myResType As String = GetRestraintText(RestraintType, False)

                ' ID 145 decides from the lowercased display text that GetRestraintText returns,
                ' compared with two literals. Any change to that text changes which restraints
                ' show a rigidity.
                If myResType.ToLower = "circular tunnel (lined)" Or myResType.ToLower = "buried pipe" Then
                    If UnitsExist(RockSoilRigidityUnits) Then
                        GetMDParameterValue = ToSTR(RockSoilRigidity) & " " & RockSoilRigidityUnits
                    Else
                        GetMDParameterValue = GetString(Undefined)
                    End If
                Else
                    GetMDParameterValue = GetString(NotApplicable)
                End If
            Case 3
                ' ID 3 has no Case Else, so a special condition outside the three listed values
                ' returns Nothing.
                Select Case SpecialCondition
                    Case SpecialConditionEnum.psSpecialConditionNone
                        GetMDParameterValue = GetString(None_Renamed)
                    Case SpecialConditionEnum.psSpecialConditionClosedEnd
                        GetMDParameterValue = GetString(Closed)
                    Case SpecialConditionEnum.psSpecialConditionOpenEnd
                        GetMDParameterValue = GetString(Pipe_Open_End)
                End Select
            Case 139
                If UnitsExist(ReferencePressureUnits) Then
                    Dim myValString As String
                    ' ID 139 uses .NET ToString rather than ToSTR. A location of 1 reads
                    ' "Upstream", and any other value reads "Downstream".
                    myValString = ReferencePressure.ToString
                    myValString &= " " & ReferencePressureUnits
                    myValString &= " " & If(ReferencePressureLocation = 1, "Upstream", "Downstream")
                    GetMDParameterValue = myValString
                Else
                    ' When the reference pressure units are missing, the result is the literal
                    ' "None", not the localized None text.
                    GetMDParameterValue = "None"
                End If

            Case 52
                ' ID 52 reports the design alert count as a plain number.
                GetMDParameterValue = ToSTR(NumDesignAlerts)

            Case 2 '	Show Name/Number
                ' ID 2: a ShowNameNum of zero gives None. Otherwise it lists Number, Name, Size
                ' and Schedule in that fixed order, for each one IsTextShownOnWksp reports. A
                ' nonzero value matching none of them yields an empty string.
                If ShowNameNum = 0 Then
                    GetMDParameterValue = GetString(None_Renamed)
                Else
                    Dim sListChar As String
                    sListChar = ""
                    If IsTextShownOnWksp(ShowNameNumumEnum.eShowNameNum_Number) Then sListChar = My.Resources.Strings.Number
                    If IsTextShownOnWksp(ShowNameNumumEnum.eShowNameNum_Name) Then
                        ' A separator is added only when text already exists, so the list never
                        ' starts with a comma.
                        If Not String.IsNullOrEmpty(sListChar) Then sListChar = sListChar & ", "
                        sListChar = sListChar & My.Resources.Strings.Name
                    End If
                    If IsTextShownOnWksp(ShowNameNumumEnum.eShowNameNum_Size) Then
                        If Not String.IsNullOrEmpty(sListChar) Then sListChar = sListChar & ", "
                        sListChar = sListChar & My.Resources.Strings.Size
                    End If
                    If IsTextShownOnWksp(ShowNameNumumEnum.eShowNameNum_Series) Then
                        If Not String.IsNullOrEmpty(sListChar) Then sListChar = sListChar & ", "
                        sListChar = sListChar & My.Resources.Strings.Schedule
                    End If
                    GetMDParameterValue = sListChar
                End If
            Case 41
                Select Case ShowOnWorkspace
                    Case showOnWorkspaceEnum.No
                        GetMDParameterValue = My.Resources.Strings.NotShown
                    Case showOnWorkspaceEnum.yes
                        GetMDParameterValue = My.Resources.Strings.Shown
                End Select
            Case 42 'show in output 
                Select Case ShowInOutput
                    Case showInOutputEnum.No
                        GetMDParameterValue = My.Resources.Strings.NotShown
                    Case showInOutputEnum.All
                        GetMDParameterValue = My.Resources.Strings.Shown
                End Select
            Case 43
                Dim sShowText As String
                sShowText = ""
                ' ID 43 tests bits of ShowOnVR. The first three items end with a comma, the first
                ' through the PipeComma resource text, and Data has none. For example, the
                ' name-number and name bits give Number & "," & Name & ",", and the final comma is
                ' then trimmed.
                If GetBit(ShowOnWkspListTypeEnum.eShowNumber_OnVR, ShowOnVR) = 1 Then sShowText = sShowText & GetString(PipeComma)
                If GetBit(ShowOnWkspListTypeEnum.eShowNameNumber_OnVR, ShowOnVR) = 1 Then sShowText = sShowText & My.Resources.Strings.Number & ","
                If GetBit(ShowOnWkspListTypeEnum.eShowName_OnVR, ShowOnVR) = 1 Then sShowText = sShowText & My.Resources.Strings.Name & ","
                If GetBit(ShowOnWkspListTypeEnum.eShowData_OnVR, ShowOnVR) = 1 Then sShowText = sShowText & My.Resources.Strings.Data
                ' An empty result becomes None. Only a single trailing comma is removed, and only
                ' when it is the last character.
                If String.IsNullOrEmpty(sShowText) Then
                    sShowText = GetString(None_Renamed)
                ElseIf sShowText.Substring(sShowText.Length - 1) = "," Then
                    sShowText = sShowText.Substring(0, sShowText.Length - 1)
                End If
                GetMDParameterValue = sShowText
            Case 30
                ' ID 30 tests the flag against four statuses in order. Any other value, including
                ' unexpected ones, is shown as NotSized.
                If mvarOptimizeFlag = optobjTypeEnum.optobjStatusSized Then
                    GetMDParameterValue = My.Resources.Strings.Sized
                ElseIf mvarOptimizeFlag = optobjTypeEnum.optobjTypeCost Then
                    GetMDParameterValue = My.Resources.Strings.Cost
                ElseIf mvarOptimizeFlag = optobjTypeEnum.OptObjStatusCostReportOnly Then
                    GetMDParameterValue = My.Resources.Strings.CostReportOnly
                ElseIf mvarOptimizeFlag = optobjTypeEnum.optobjTypeDependentDesignCase Then
                    GetMDParameterValue = My.Resources.Strings.DependentCase
                Else
                    GetMDParameterValue = My.Resources.Strings.NotSized
                End If
            Case 33

                Dim lPipe As Integer
                Dim sGroupName As String


                ' ID 33 converts the pipe Number to an index with PipeIndexFromTag before asking
                ' Optimization for the group. An exact "None" group name is replaced by "Not in
                ' Group".
                lPipe = PipeIndexFromTag(Number)
                sGroupName = Optimization.GetPipeCommonSizeGroupName(lPipe)

                If sGroupName = "None" Then
                    GetMDParameterValue = "Not in Group"
                Else
                    GetMDParameterValue = sGroupName
                End If
            Case 31
                ' ID 31 shows the size range name only for pipes that IsPipeDiscreteOrDependent
                ' accepts.
                If IsPipeDiscreteOrDependent() Then
                    GetMDParameterValue = PipeSizeRangeName
                Else
                    GetMDParameterValue = GetString(NotApplicable)
                End If
            Case 32 'Constraints
                ' ID 32 joins constraint names from indices 1 through mvarNumConstraints with ",
                ' ". For example, two names "A" and "B" give "A, B". A count of zero gives the
                ' None resource text.
                If mvarNumConstraints = 0 Then
                    GetMDParameterValue = My.Resources.Strings.None
                Else

                    Dim sConstraints As String
					Dim iC As Integer
                    sConstraints = ""
                    For iC = 1 To mvarNumConstraints
                        If iC > 1 Then sConstraints = sConstraints & ", "
                        sConstraints = sConstraints & mvarConstraintName(iC)
                    Next 
                    GetMDParameterValue = sConstraints
                End If
            Case 110  'Cost nullification
                ' ID 110 maps the zero-cost flag to the localized Yes or No text.
                If Me.ZeroCostIfOptIsInitial Then
                    GetMDParameterValue = My.Resources.Strings.Yes_Renamed
                Else
                    GetMDParameterValue = My.Resources.Strings.No_Renamed
                End If
            Case 34 'Cost table
                ' IDs 34 to 38 share the same gate. When Optimization.ShowFullCostInfo is false,
                ' the result is NotApplicable. Otherwise a value is shown only for the
                ' cost-report-only status.
                If Not Optimization.ShowFullCostInfo() Then
                    GetMDParameterValue = GetString(NotApplicable)
                Else
                    If mvarOptimizeFlag = optobjTypeEnum.OptObjStatusCostReportOnly Then
                        ' ID 34 shows All when every cost database is selected, and Selected
                        ' otherwise.
                        If Me.IsAllCostDBsSelected Then
                            GetMDParameterValue = GetString(All)
                        Else
                            GetMDParameterValue = GetString(Selected_Renamed)
                        End If
                    Else
                        ' ID 34 reports NotApplicable for other statuses, whereas the multiplier
                        ' IDs 35 to 38 report None.
                        GetMDParameterValue = GetString(NotApplicable)
                    End If
                End If
            Case 35 'Material cost multiplier 
                If Not Optimization.ShowFullCostInfo() Then
                    GetMDParameterValue = GetString(NotApplicable)
                Else
                    If mvarOptimizeFlag = optobjTypeEnum.OptObjStatusCostReportOnly Then
                        ' "%" is appended only when the multiplier units equal "Percent". For
                        ' example, a GetCostMult result of 110 gives ToSTR(110) & "%".
                        If mvarCostMultUnits = "Percent" Then
                            GetMDParameterValue = ToSTR(GetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial)) & "%"
                        Else
                            GetMDParameterValue = ToSTR(GetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial))
                        End If
                    Else
                        GetMDParameterValue = GetString(None_Renamed)
                    End If
                End If
            Case 37 'Installation cost multiplier 
                If Not Optimization.ShowFullCostInfo() Then
                    GetMDParameterValue = GetString(NotApplicable)
                Else
                    If mvarOptimizeFlag = optobjTypeEnum.OptObjStatusCostReportOnly Then
                        If mvarCostMultUnits = "Percent" Then
                            ' ID 37 uses the same percent rule, but with the installation cost
                            ' type.
                            GetMDParameterValue = ToSTR(GetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation)) & "%"
                        Else
                            GetMDParameterValue = ToSTR(GetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation))
                        End If
                    Else
                        GetMDParameterValue = GetString(None_Renamed)
                    End If
                End If
            Case 38 'Maintenance cost multiplier 
                If Not Optimization.ShowFullCostInfo() Then
                    GetMDParameterValue = GetString(NotApplicable)
                Else
                    If mvarOptimizeFlag = optobjTypeEnum.OptObjStatusCostReportOnly Then
                        If mvarCostMultUnits = "Percent" Then
                            ' ID 38 uses the same percent rule, but with the maintenance cost
                            ' type.
                            GetMDParameterValue = ToSTR(GetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance)) & "%"
                        Else
                            GetMDParameterValue = ToSTR(GetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance))
                        End If
                    Else
                        GetMDParameterValue = GetString(None_Renamed)
                    End If
                End If
            Case 36 'General cost multiplier 
                If Not Optimization.ShowFullCostInfo() Then
                    GetMDParameterValue = GetString(NotApplicable)
                Else
                    If mvarOptimizeFlag = optobjTypeEnum.OptObjStatusCostReportOnly Then
                        If mvarCostMultUnits = "Percent" Then
                            ' ID 36 passes 0 to GetCostMult instead of a named cost type member.
                            GetMDParameterValue = ToSTR(GetCostMult(0)) & "%"
                        Else
                            GetMDParameterValue = ToSTR(GetCostMult(0))
                        End If
                    Else
                        GetMDParameterValue = GetString(None_Renamed)
                    End If
                End If
            Case 101
                If Not Optimization.ShowFullCostInfo() Then
                    GetMDParameterValue = GetString(NotApplicable)
                Else
                    ' IDs 101 and 102 compare with less-than, so any status whose value is at
                    ' least CostReportOnly passes. IDs 34 to 38 test for equality instead.
                    If mvarOptimizeFlag < optobjTypeEnum.OptObjStatusCostReportOnly Then
                        GetMDParameterValue = GetString(NotApplicable)
                    Else
                        ' A ServiceStart equal to -9999 gives NotApplicable. Any other value is
                        ' shown followed by one space and the ServiceUnits text.
                        If ServiceStart <> -9999 Then
                            GetMDParameterValue = ToSTR(ServiceStart) & " " & ServiceUnits
                        Else
                            GetMDParameterValue = GetString(NotApplicable)
                        End If
                    End If
                End If
            Case 102
                If Not Optimization.ShowFullCostInfo() Then
                    GetMDParameterValue = GetString(NotApplicable)
                Else
                    If mvarOptimizeFlag < optobjTypeEnum.OptObjStatusCostReportOnly Then
                        GetMDParameterValue = GetString(NotApplicable)
                    Else
                        ' ServiceEnd follows the same -9999 rule and the same units as
                        ' ServiceStart in ID 101.
                        If ServiceEnd <> -9999 Then
                            GetMDParameterValue = ToSTR(ServiceEnd) & " " & ServiceUnits
                        Else
                            GetMDParameterValue = GetString(NotApplicable)
                        End If
                    End If
                End If
        End Select
	End Function
End Class
