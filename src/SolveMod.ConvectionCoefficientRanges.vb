' Adds caution messages to the output form's general warnings list when a pipe's ambient
' convection correlation is used outside its validity range. For each pipe with heat transfer
' model 2, 5 or 6 whose resistance 6 has a value-only conductivity source, it finds the active
' resistance layer and reads two average temperatures for that layer. It then evaluates the
' correlation chosen by resistance 6's ConvectionCoeff at both temperatures. Ambient fluid
' properties from CalcAmbientFluidProps feed the Prandtl, Reynolds and Grashof helpers, and any
' out-of-range result sets WarningLevel to 2.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module SolveMod

#Region "Check for convection coefficient ranges"

    ''' <summary>
    ''' Runs only when heat transfer is modeled. Each pipe is checked on its own, and the method
    ''' only adds warnings; it changes no pipe data.
    ''' </summary>
    Private Sub ChkConvectionCoefficientRanges()

        'Purpose: check pipe convection coefficients for valid ranges of
        '         correlation coefficients

        Dim n, j, ActiveIndex As Integer 'generic counters
        ' TfAvg and TfAvgAmb are the two temperatures, in deg R, at which each correlation is
        ' evaluated.
        Dim TfAvgAmb As Single
        Dim TfAvg As Single
        Dim DescriptorString As String
        Dim DiameterAmb, DeltaXAmb As Single
        Dim RhoAmb As Single
        Dim CpAmb As Single
        Dim VelAmb As Single
        Dim CondAmb As Single
        Dim ViscAmb As Single
        Dim PrandtlNumAmb1, PrandtlNumAmb2, ReynoldsNumAmb1, ReynoldsNumAmb2 As Single
        Dim GrNumAmb1, GrNumAmb2 As Single
        Dim GrPrNumAmb1, GrPrNumAmb2 As Single
        Dim VelocityConverted As Single
        Dim AmbTemp As Single
        Dim TfFilmAmb As Single
        ' Indexed by pipe number. Only element n is read after each GetPipeHTOutputVars call.
        Dim pVals(MaxPipeIndex) As Double

        If Not IsHeatTransferModeled() Then Exit Sub

        For n = 1 To MaxPipeIndex

            If (PipeObj(n).HeatTransferModel = 2 Or PipeObj(n).HeatTransferModel = 5 Or PipeObj(n).HeatTransferModel = 6) And PipeObj(n).HTResistance(6).ConductivitySourceType = Conductivity_Source_type.ValueOnly Then

                ' Later positions overwrite earlier ones, so ActiveIndex ends as the resistance
                ' index of the last applied entry among order positions 2 to 5. For example, if
                ' positions 3 and 5 both hold applied resistances, the one at position 5 is used.
                For j = 2 To 5 'ActiveIndex search
                    If PipeObj(n).HTResistance(PipeObj(n).HTResistanceOrder(j)).Applied Then ActiveIndex = PipeObj(n).HTResistanceOrder(j)
                Next j

                '********************************************************************

                Select Case ActiveIndex
                    ' The output variable codes follow ActiveIndex: k maps to codes k+2 and k+8.
                    ' For example, ActiveIndex 3 requests codes 5 and 11.
                    Case 2
                        GetPipeHTOutputVars(pVals, 4, "deg. R", n)
                        TfAvg = pVals(n) 'avg fluid temp at end of pipe
                        GetPipeHTOutputVars(pVals, 10, "deg. R", n)
                        TfAvgAmb = pVals(n) 'avg fluid layer temp
                    Case 3
                        GetPipeHTOutputVars(pVals, 5, "deg. R", n)
                        TfAvg = pVals(n) 'avg fluid temp at end of pipe
                        GetPipeHTOutputVars(pVals, 11, "deg. R", n)
                        TfAvgAmb = pVals(n) 'avg fluid layer temp
                    Case 4
                        GetPipeHTOutputVars(pVals, 6, "deg. R", n)
                        TfAvg = pVals(n) 'avg fluid temp at end of pipe
                        GetPipeHTOutputVars(pVals, 12, "deg. R", n)
                        TfAvgAmb = pVals(n) 'avg fluid layer temp
                    Case 5
                        GetPipeHTOutputVars(pVals, 7, "deg. R", n)
                        TfAvg = pVals(n) 'avg fluid temp at end of pipe
                        GetPipeHTOutputVars(pVals, 13, "deg. R", n)
                        TfAvgAmb = pVals(n) 'avg fluid layer temp
                End Select

                ' This is in deg R, the same unit requested above, so the film temperature
                ' averages combine like units.
                AmbTemp = PipeObj(n).AmbientTemperatureDegR

                '********************************************************************
                Select Case CInt(PipeObj(n).HTResistance(6).ConvectionCoeff)

                    ' CInt rounds the stored ConvectionCoeff, so 0.4 lands here and 0.6 would
                    ' select Case 1. Values that round outside 0 to 2 get no range check.
                    Case 0 'Churchill-Bernstein

                        DiameterAmb = Calc_ODAmb(PipeObj(n))

                        'Calc at inlet conditions

                        TfFilmAmb = CommonNumbers.Avg_D(TfAvg, AmbTemp)
                        ' Fills VelocityConverted, CpAmb, RhoAmb, CondAmb and ViscAmb for the film
                        ' temperature. The second call below overwrites them with values at the
                        ' second temperature.
                        CalcAmbientFluidProps(n, TfFilmAmb, VelocityConverted, CpAmb, RhoAmb, CondAmb, ViscAmb)

                        With PipeObj(n)
                            VelAmb = .AmbientFluidVelocity * Convert_to_FPS(.AmbientFluidVelocityUnits)
                        End With


                        PrandtlNumAmb1 = CalcPrandtlNum_Amb(CpAmb, CondAmb, RhoAmb)
                        ' The ambient velocity is converted to feet per second before it reaches
                        ' the Reynolds helper.
                        ReynoldsNumAmb1 = CalcReynoldsNum_Amb(VelocityConverted, VelAmb, DiameterAmb, CpAmb)

                        'Calc at outlet conditions

                        TfFilmAmb = CommonNumbers.Avg_D(TfAvgAmb, AmbTemp)
                        CalcAmbientFluidProps(n, TfFilmAmb, VelocityConverted, CpAmb, RhoAmb, CondAmb, ViscAmb)

                        With PipeObj(n)
                            VelAmb = .AmbientFluidVelocity * Convert_to_FPS(.AmbientFluidVelocityUnits)
                        End With


                        PrandtlNumAmb2 = CalcPrandtlNum_Amb(CpAmb, CondAmb, RhoAmb)
                        ReynoldsNumAmb2 = CalcReynoldsNum_Amb(VelocityConverted, VelAmb, DiameterAmb, CpAmb)

                        ' A warning is raised if either evaluation point falls below 0.2. For
                        ' example, PrRe of 0.15 at the first point triggers it even if the second
                        ' point gives 0.5.
                        If PrandtlNumAmb1 * ReynoldsNumAmb1 < 0.2 Or PrandtlNumAmb2 * ReynoldsNumAmb2 < 0.2 Then

                            ' The CAUTION prefix and the message are both looked up through
                            ' LanguageObj, with the pipe's NumberAndName passed along with the
                            ' message key.
                            DescriptorString = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_SPECS, "The product of Prandtl Number and Reynolds Number is below the valid range for Churchill-Berstein forced convection calculations (PrRe < 0.2) for Pipe xxxx", PipeObj(n).NumberAndName)

                            FORMOutput.LST_GeneralWarnings.Items.Add(DescriptorString)
                            ' WarningLevel is assigned 2 directly rather than raised to a maximum.
                            FORMOutput.WarningLevel = 2
                        End If

                    ' Horizontal free convection uses the ambient outer diameter as the Grashof
                    ' length scale. The Rayleigh number is formed as Gr times Pr.
                    Case 1 'Churchill-Chu Free (horizontal)

                        DiameterAmb = Calc_ODAmb(PipeObj(n))

                        'Calc at inlet conditions
                        TfFilmAmb = CommonNumbers.Avg_D(TfAvg, AmbTemp)
                        CalcAmbientFluidProps(n, TfFilmAmb, VelocityConverted, CpAmb, RhoAmb, CondAmb, ViscAmb)

                        PrandtlNumAmb1 = CalcPrandtlNum_Amb(CpAmb, CondAmb, RhoAmb)
                        GrNumAmb1 = CalcGrashofNum_Amb(DiameterAmb, CpAmb, VelocityConverted, ViscAmb, TfAvg, AmbTemp)
                        GrPrNumAmb1 = GrNumAmb1 * PrandtlNumAmb1

                        'Calc at outlet conditions
                        TfFilmAmb = CommonNumbers.Avg_D(TfAvgAmb, AmbTemp)
                        CalcAmbientFluidProps(n, TfFilmAmb, VelocityConverted, CpAmb, RhoAmb, CondAmb, ViscAmb)

                        PrandtlNumAmb2 = CalcPrandtlNum_Amb(CpAmb, CondAmb, RhoAmb)
                        GrNumAmb2 = CalcGrashofNum_Amb(DiameterAmb, CpAmb, VelocityConverted, ViscAmb, TfAvgAmb, AmbTemp)
                        GrPrNumAmb2 = GrNumAmb2 * PrandtlNumAmb2

                        ' Both bounds are exclusive, so a Rayleigh number of exactly 1E-5 or
                        ' exactly 1E+12 passes without a warning.
                        If GrPrNumAmb1 < 0.00001 Or GrPrNumAmb1 > 1E+12 Or (GrPrNumAmb2 < 0.00001 Or GrPrNumAmb2 > 1E+12) Then

                            DescriptorString = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_SPECS, "The Rayleigh Number is outside the valid range for Churchill-Chu horizontal free convection calculations (1.0E-5 < Ra < 1.0E12) for Pipe xxxx", PipeObj(n).NumberAndName)
                            FORMOutput.LST_GeneralWarnings.Items.Add(DescriptorString)
                            FORMOutput.WarningLevel = 2
                        End If

                    Case 2 'Churchill-Chu Free (vertical)

                        ' The Grashof length here is one wall section's length. For example, 100
                        ' ft split into 20 sections gives 5 ft.
                        DeltaXAmb = PipeObj(n).LengthTotalFeet / PipeObj(n).PipeWallHT.NumSections

                        DiameterAmb = Calc_ODAmb(PipeObj(n))

                        'Calc at inlet conditions
                        TfFilmAmb = CommonNumbers.Avg_D(TfAvg, AmbTemp)
                        CalcAmbientFluidProps(n, TfFilmAmb, VelocityConverted, CpAmb, RhoAmb, CondAmb, ViscAmb)

                        ' Vertical free convection uses the section length, not the diameter, in
                        ' the Grashof number. No Prandtl number is needed for this check.
                        GrNumAmb1 = CalcGrashofNum_Amb(DeltaXAmb, CpAmb, VelocityConverted, ViscAmb, TfAvg, AmbTemp)

                        'Calc at outlet conditions
                        TfFilmAmb = CommonNumbers.Avg_D(TfAvgAmb, AmbTemp)
                        CalcAmbientFluidProps(n, TfFilmAmb, VelocityConverted, CpAmb, RhoAmb, CondAmb, ViscAmb)

                        GrNumAmb2 = CalcGrashofNum_Amb(DeltaXAmb, CpAmb, VelocityConverted, ViscAmb, TfAvgAmb, AmbTemp)

                        ' For example, Gr = 1E+8 gives Gr^0.25 = 100 and a limit of 35/100 = 0.35.
                        ' With a 0.5 ft diameter over a 5 ft section, D/L = 0.1 is below the
                        ' limit, so the warning is added. Either evaluation point can trigger it.
                        If (DiameterAmb / DeltaXAmb) < (35 / (GrNumAmb1 ^ 0.25)) Or (DiameterAmb / DeltaXAmb) < (35 / (GrNumAmb2 ^ 0.25)) Then

                            DescriptorString = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_SPECS, "The pipe diameter to length ratio (D/L) is outside the valid range for Churchill-Chu vertical free convection calculations (D/L < 35/Gr^0.25) for Pipe xxxx", PipeObj(n).NumberAndName)
                            FORMOutput.LST_GeneralWarnings.Items.Add(DescriptorString)
                            FORMOutput.WarningLevel = 2
                        End If

                End Select
            End If
        Next n

    End Sub 'ChkConvectionCoefficientRanges

#End Region

End Module
