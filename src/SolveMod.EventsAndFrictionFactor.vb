' Presents the solver's stored warnings and transient event messages on the output form, and
' computes the Darcy friction factor for a pipe. The two display routines read module-level state
' (the stored warning records, each junction's transient messages, and the time-sorted message
' arrays) and write into list boxes and tab pages on FORMOutput. f_factor chooses a formula from
' TDATA.DPDLflag, the pipe's roughness type and TVSimpleType. It then follows either a mass-flow
' path built on per-pipe precomputed constants or a Reynolds-number path built on system-wide
' transition bounds, and both paths scale the result by the pipe's design factor. The Reynolds
' path keeps each pipe's last result in PreviousFfactor as the starting guess for the next call,
' and non-convergence is reported through SolverError.
Option Compare Text

Imports System.Math

Partial Module SolveMod

    ''' <summary>
    ''' Adds one line to the general warnings list for each stored warning: a localized severity
    ''' label wrapped in asterisks, followed by the localized message text built from the warning's
    ''' language group and its four replacement values.
    ''' </summary>
    Private Sub DispStoredWarnings()

        Dim k As Integer
        Dim MsgStr As String
        Dim NumStored As Integer = NumStoredWarnings

        If NumStored = 0 Then Exit Sub

        ' StoredWarnings is read from index 1, so element 0 is never shown; when the count is zero
        ' the loop is skipped by the exit above.
        For k = 1 To NumStored
            Select Case StoredWarnings(k).WarningLevel
                Case OUTPUT.warninglevelEnum.warninglevelCritical
                    ' WarningLevel is overwritten by every warning in turn, so after the loop it
                    ' holds the level of the last stored warning, not necessarily the most severe
                    ' one. A level outside the four cases adds no line and leaves WarningLevel
                    ' unchanged.
                    FORMOutput.WarningLevel = OUTPUT.warninglevelEnum.warninglevelCritical
                    MsgStr = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING", "", "", "", "") & "*** "
                    MsgStr = MsgStr & LanguageObj.GetLangString(StoredWarnings(k).LangGroup, StoredWarnings(k).MsgString, StoredWarnings(k).XReplace, StoredWarnings(k).YReplace, StoredWarnings(k).ZReplace, StoredWarnings(k).AReplace)
                    Call FORMOutput.LST_GeneralWarnings.Items.Add(MsgStr)

                Case OUTPUT.warninglevelEnum.warninglevelWarning
                    FORMOutput.WarningLevel = OUTPUT.warninglevelEnum.warninglevelWarning
                    MsgStr = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING", "", "", "", "") & "*** "
                    MsgStr = MsgStr & LanguageObj.GetLangString(StoredWarnings(k).LangGroup, StoredWarnings(k).MsgString, StoredWarnings(k).XReplace, StoredWarnings(k).YReplace, StoredWarnings(k).ZReplace, StoredWarnings(k).AReplace)
                    Call FORMOutput.LST_GeneralWarnings.Items.Add(MsgStr)

                Case OUTPUT.warninglevelEnum.warninglevelCaution
                    FORMOutput.WarningLevel = OUTPUT.warninglevelEnum.warninglevelCaution
                    MsgStr = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION", "", "", "", "") & "*** "
                    MsgStr = MsgStr & LanguageObj.GetLangString(StoredWarnings(k).LangGroup, StoredWarnings(k).MsgString, StoredWarnings(k).XReplace, StoredWarnings(k).YReplace, StoredWarnings(k).ZReplace, StoredWarnings(k).AReplace)
                    Call FORMOutput.LST_GeneralWarnings.Items.Add(MsgStr)

                Case OUTPUT.warninglevelEnum.warninglevelInfo
                    FORMOutput.WarningLevel = OUTPUT.warninglevelEnum.warninglevelInfo
                    MsgStr = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "INFORMATION", "", "", "", "") & "*** "
                    MsgStr = MsgStr & LanguageObj.GetLangString(StoredWarnings(k).LangGroup, StoredWarnings(k).MsgString, StoredWarnings(k).XReplace, StoredWarnings(k).YReplace, StoredWarnings(k).ZReplace, StoredWarnings(k).AReplace)
                    Call FORMOutput.LST_GeneralWarnings.Items.Add(MsgStr)

            End Select

        Next k

    End Sub

    ''' <summary>
    ''' Builds the two event-message tabs: one list grouped by junction in display-row order, and
    ''' one list of all messages in time order. Each message's time is re-rendered in the output
    ''' time format chosen in OutputData.
    ''' </summary>
    Private Sub DispGenEventMessages()
        ' CLEAR OUT AND LOAD EVENT MESSAGES BY JUNCTION AND BY TIME TAB

        FORMOutput.LST_EventMessagesByJct.Items.Clear()
        FORMOutput.LST_EventMessagesByTime.Items.Clear()

        ' Stops at the first junction with at least one transient message, because only existence
        ' matters here.
        Dim bMessageExists As Boolean = False
        Dim j As Integer
        For j = 1 To MaxJctIndex
            If JctObj(j).NumTransientMessages > 0 Then
                bMessageExists = True
                Exit For
            End If
        Next j
        If Not bMessageExists Then
            ' The list tags record whether any messages exist ("0" or "1"). With no messages no
            ' tab pages are created and both lists stay empty.
            FORMOutput.LST_EventMessagesByJct.Tag = CStr(0)
            FORMOutput.LST_EventMessagesByTime.Tag = CStr(0)
            Exit Sub
        End If
        FORMOutput.LST_EventMessagesByJct.Tag = CStr(1)
        FORMOutput.LST_EventMessagesByTime.Tag = CStr(1)

        ' Each list box is moved into a new tab page and filled to the page, so the tabs are added
        ' only when there is something to show.
        With FORMOutput.TAB_GeneralOutput
            Dim NewPage1 As New RENVEVIATabPage
            With NewPage1
                .Name = "Event_Messages_By_Jct"
                .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Event Messages By Jct", "", "", "", "")
                .Tag = ToSTR(-16)
                .Controls.Add(FORMOutput.LST_EventMessagesByJct)
                .BackColor = System.Drawing.SystemColors.Control
            End With
            FORMOutput.LST_EventMessagesByJct.Dock = DockStyle.Fill
            .TabPages.Add(NewPage1)
            Dim NewPage2 As New RENVEVIATabPage
            With NewPage2
                .Name = "Event_Messages_By_Time"
                .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Event Messages By Time", "", "", "", "")
                .Tag = ToSTR(-17)
                .Controls.Add(FORMOutput.LST_EventMessagesByTime)
                .BackColor = System.Drawing.SystemColors.Control
            End With
            FORMOutput.LST_EventMessagesByTime.Dock = DockStyle.Fill
            .TabPages.Add(NewPage2)
        End With

        ' A conversion factor is taken only for TimeFormatIndex 0, where the time format is a unit
        ' name. For any other index the factor stays 1, which the formatted branches below use to
        ' mean "no conversion".
        Dim TimeConvert As Single = 1
        If OutputData.TimeFormatIndex = 0 Then
            TimeConvert = Convert_From_seconds(OutputData.TimeFormat)
        End If

        Dim sText As String = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Events Sorted By Jct Number", "", "", "", "")
        ' For index 0 the junction header carries no unit here, because the unit name is appended
        ' to each converted message instead.
        If Not OutputData.TimeFormatIndex = 0 Then
            sText = sText & AddParen(GetNumberFormatTextFromIndex(OutputData.TimeFormatIndex), False)
        End If


        Dim idx As Integer
        With FORMOutput.LST_EventMessagesByJct
            .Items.Add("*** " & sText & " ***")
            .Items.Add(" ")
            ' Junctions are visited in the order given by JctIndexFromRow, so the list follows the
            ' displayed row order rather than internal indices.
            For i As Integer = 1 To MaxJctIndex
                j = JctIndexFromRow(i)
                For msg As Integer = 1 To JctObj(j).NumTransientMessages
                    ' The list is capped near the Integer maximum. Messages are added while the
                    ' count is at most 2147483645; at exactly 2147483646 a single notice is added,
                    ' which brings the count to 2147483647, and every later message is dropped.
                    If .Items.Count <= 2147483645 Then
                        Dim MsgText As String = JctObj(j).TransientMessages(msg)
                        Dim MsgTime As String
                        Select Case OutputData.TimeFormatIndex
                            Case 1 ' sim time
                                MsgTime = TimeDisplay(JctObj(j).TransientMessageTime(msg), False, False, -10, TransientControl.StopTimeSeconds)
                                ' The text up to and including the first colon is kept and the new
                                ' time is appended, so the stored message is expected to hold its
                                ' time after a colon. With no colon, IndexOf returns -1 and the
                                ' message becomes just a space and the time.
                                idx = MsgText.IndexOf(":")
                                MsgText = MsgText.Substring(0, idx + 1) & " " & MsgTime

                            Case 2 ' dynamic
                                MsgTime = TimeDisplay(JctObj(j).TransientMessageTime(msg), True, False, -10, TransientControl.StopTimeSeconds)
                                idx = MsgText.IndexOf(":")
                                MsgText = MsgText.Substring(0, idx + 1) & " " & MsgTime

                            Case 3 ' dyn-clock
                                MsgTime = TimeDisplay(JctObj(j).TransientMessageTime(msg), True, True, -10, TransientControl.StopTimeSeconds)
                                idx = MsgText.IndexOf(":")
                                MsgText = MsgText.Substring(0, idx + 1) & " " & MsgTime

                            Case Else ' formatted
                                Dim ReformatTime As Single
                                ' When no conversion applies (factor 1), the stored message text
                                ' is shown unchanged.
                                If Not TimeConvert = 1 Then
                                    ReformatTime = TimeConvert * JctObj(j).TransientMessageTime(msg)
                                    MsgTime = Format(ReformatTime, TransientControl.TimeFormat)
                                    MsgTime = RemoveDecimalZeroes(MsgTime, True)
                                    idx = MsgText.IndexOf(":")
                                    MsgText = MsgText.Substring(0, idx + 1) & " " & MsgTime & " " & OutputData.TimeFormat
                                End If

                        End Select
                        idx = .Items.Add(MsgText)
                    ElseIf .Items.Count = 2147483646 Then
                        sText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "More messages exist but cannot be displayed due to size limitations", "", "", "", "")
                        idx = .Items.Add("*** " & sText & " ***")
                    End If
                Next msg
            Next i
        End With

        ' The time-sorted header always names a unit: the unit name for index 0, otherwise the
        ' format's label.
        sText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Events Sorted By Time", "", "", "", "") & " "
        If OutputData.TimeFormatIndex = 0 Then
            sText = sText & AddParen(OutputData.TimeFormat, False)
        Else
            sText = sText & AddParen(GetNumberFormatTextFromIndex(OutputData.TimeFormatIndex), False)
        End If
        Dim TabStopResult As Integer
        Dim MsgTime2 As String

        With FORMOutput.LST_EventMessagesByTime
            ' A tab stop at 30 lines up the message text after the leading time column added to
            ' each entry below.
            TabStopResult = SetTabStopsInListBox(FORMOutput.LST_EventMessagesByTime, New Integer() {30})
            .Items.Add("*** " & sText & " ***")
            .Items.Add(" ")
            ' These arrays cover messages from every junction already sorted by time;
            ' EventMessagesActualTime gives each message's time in seconds.
            For msg As Integer = 1 To NumEventMessagesAllJcts
                If .Items.Count <= 2147483645 Then
                    Dim MsgText As String = EventMessagesByTime(msg)
                    Select Case OutputData.TimeFormatIndex
                        Case 1 ' sim time
                            MsgTime2 = TimeDisplay(EventMessagesActualTime(msg), False, False, -10, TransientControl.StopTimeSeconds)
                            idx = MsgText.IndexOf(":")
                            MsgText = MsgText.Substring(0, idx + 1) & " " & MsgTime2

                        Case 2 ' dynamic
                            MsgTime2 = TimeDisplay(EventMessagesActualTime(msg), True, False, -10, TransientControl.StopTimeSeconds)
                            idx = MsgText.IndexOf(":")
                            MsgText = MsgText.Substring(0, idx + 1) & " " & MsgTime2

                        Case 3 ' dyn-clock
                            MsgTime2 = TimeDisplay(EventMessagesActualTime(msg), True, True, -10, TransientControl.StopTimeSeconds)
                            idx = MsgText.IndexOf(":")
                            MsgText = MsgText.Substring(0, idx + 1) & " " & MsgTime2

                        Case Else ' formatted
                            Dim ReformatTime As Single
                            If TimeConvert = 1 Then
                                ' With no unit conversion the time column is a formatted number,
                                ' and the message text keeps its own stored time.
                                MsgTime2 = FormattedNumber(ToSTR(EventMessagesActualTime(msg)), ToSTR(EventMessagesActualTime(msg)), ToSTR(EventMessagesActualTime(msg)), OutputData.Digits)
                            Else
                                ReformatTime = TimeConvert * EventMessagesActualTime(msg)
                                MsgTime2 = Format(ReformatTime, TransientControl.TimeFormat)
                                MsgTime2 = RemoveDecimalZeroes(MsgTime2, True)
                                idx = MsgText.IndexOf(":")
                                MsgText = MsgText.Substring(0, idx + 1) & " " & MsgTime2 & " " & OutputData.TimeFormat
                            End If
                    End Select
                    ' Each entry is the re-rendered time, a tab, then the message, so in every
                    ' time format the time leads the line.
                    idx = .Items.Add(MsgTime2 & vbTab & MsgText)
                ElseIf .Items.Count = 2147483646 Then
                    sText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "More messages exist but cannot be displayed due to size limitations", "", "", "", "")
                    idx = .Items.Add("*** " & sText & " ***")
                End If
            Next msg
        End With

    End Sub

    ''' <summary>
    ''' Returns the Darcy friction factor for pipe ipipe. Depending on settings it works from mdot
    ''' (mass flow) or from Re; ReClearFluid, when positive, replaces the flow used to place the
    ''' laminar/transition boundaries. RoughnessValueFeet, when positive, overrides the pipe's
    ''' stored roughness, and StoreSavedPipeValue controls whether the Reynolds path reads and
    ''' writes the pipe's saved warm-start value.
    ''' </summary>
    Friend Function f_factor(ByRef ipipe As Integer, ByVal mdot As Double, Optional ByRef Re As Double = -1, _
                              Optional ByRef ForceNewtonian As Boolean = False, Optional ByVal ReClearFluid As Single = -1, _
                              Optional StoreSavedPipeValue As Boolean = True, Optional RoughnessValueFeet As Single = -1) As Single
        ' this function calculates the darcy friction factor for a pipe

        ' ReClearFluid is the Re of the clear fluid; this will use the Re of the pipe to find
        '   the mass flow which is passed into this routine to define the Re at which transition
        '   occurs

        Dim ClearFrictionFactor As Single
        Dim i As Integer
        Dim iterlim As Long
        Dim deltax As Single
        Dim tolerance As Single
        Dim fold As Single
        Dim eps As Double
        Dim eps_d As Single
        Dim x As Double
        Dim b1 As Double
        Dim b2 As Double
        Dim bb As Double
        Dim fy As Double
        Dim fpy As Double
        Dim tol As Double
        Dim Q As Double
        Dim G As Double
        Dim dh As Double

        If DemoType = 2 Then ' demo pipe flow
            ' Mod binds tighter than subtraction, so pipes cycle through five fixed values: ipipe
            ' 7 gives 0.02*(5-2)+0.02 = 0.08, and ipipe 5 gives 0.12.
            f_factor = 0.02 * (5 - CInt(ipipe) Mod 5) + 0.02
            Exit Function
        End If

        Dim machep As Single = 0.0000000001  'Smallest positive value

        ' Re = 0 gives the laminar 64/Re with the divisor replaced by 1e-10, i.e. 6.4e11, rather
        ' than dividing by zero. The default Re of -1 does not take this branch.
        If Re = 0 Then
            f_factor = 64.0F / machep
            Exit Function
        End If

        'Use the table lookup for fully rough pipes
        Select Case TDATA.DPDLflag
            ' With DPDLflag 0, four roughness types short-circuit to closed-form values; any other
            ' type falls through to the general paths below.
            Case 0

                Select Case PipeObj(ipipe).RoughnessTypeSelect(diaChangeEnum.diaSolver)

                    Case FlxRoughnessEnum.flxAbsolute
                        ' The pipe's roughness value is used directly as the friction factor,
                        ' scaled only by the design factor.
                        f_factor = PipeObj(ipipe).DesignFactor(diaChangeEnum.diaSolver) * PipeObj(ipipe).RoughnessSelect(diaChangeEnum.diaSolver)
                        Exit Function

                    Case FlxRoughnessEnum.flxLaminar
                        f_factor = 0.0F

                        Exit Function

                    Case FlxRoughnessEnum.flxFullyTurbulent
                        ' Fully turbulent flow
                        With PipeObj(ipipe)
                            Dim d As Single
                            d = .IDFeet(diaChangeEnum.diaSolverReduced) * 12
                            ' The diameter is converted to inches before the cube root: a 1 inch
                            ' bore gives 0.032, and an 8 inch bore gives 0.032/2 = 0.016, each
                            ' times the design factor.
                            f_factor = .DesignFactor(diaChangeEnum.diaSolver) * 0.032 / d ^ (1 / 3)
                        End With

                        Exit Function

                    Case FlxRoughnessEnum.flxAirConditioningDuct
                        With PipeObj(ipipe)
                            Dim mdot2 As Single
                            Dim Rg_ As Single
                            ' convert mdot to SCFH for the Fan-Sano equation
                            mdot2 = .OutputFlowPipe * Convert_from_lbm_s("scfh")
                            Rg_ = 0.0685486123 / .OutputRg(1)

                            ' Fan-Sano form: the factor falls weakly (power 0.1461) as flow grows
                            ' relative to diameter.
                            f_factor = .DesignFactor(diaChangeEnum.diaSolver) * 0.1225 * (.IDFeet(diaChangeEnum.diaSolverReduced) / mdot2 / Rg_) ^ 0.1461
                        End With

                        Exit Function

                End Select

        End Select


        Select Case TDATA.DPDLflag
            Case 6        ' not used 

                ' This flag takes its value from the Solver3 scale-up function times the design
                ' factor; a laminar roughness type still gives zero.
                With PipeObj(ipipe)

                    If .RoughnessTypeSelect(diaChangeEnum.diaSolver) = FlxRoughnessEnum.flxLaminar Then
                        f_factor = 0.0F
                    Else
                        f_factor = .DesignFactor(diaChangeEnum.diaSolver) * Solver3.fNSLScaleUp(CInt(ipipe), mdot)
                    End If

                End With

                Exit Function

        End Select

        'If the roughness variable is zero, use the fully turbulent model
        'for smooth pipe instead of Colebrook.  This makes sure that the
        'frictionless pipe limit matches with the fully turbulent form of
        'Colebrook's equation.
        If TVSimpleType = TVSimpleTypeEnum.ModifiedSwamee_CB4_Method Then
            ' do nothing
        ElseIf PipeObj(ipipe).RoughnessTypeSelect(diaChangeEnum.diaSolver) = FlxRoughnessEnum.flxRelativeRoughness Then
            ' Relative-roughness pipes are solved on mass flow using per-pipe precomputed
            ' constants, with the sign of the flow ignored. The ModifiedSwamee_CB4 setting skips
            ' this path and goes on to the Reynolds-number path.
            mdot = Abs(mdot)
            If ReClearFluid > 0 Then
                ' Since the laminar form 64*ReynoldsConstant/mdot equals 64/Re, Re =
                ' mdot/ReynoldsConstant. This line therefore turns the clear-fluid Re back into an
                ' equivalent flow for choosing the regime.
                mdot = ReClearFluid * PipeObj(ipipe).ReynoldsConstant
            End If
            With PipeObj(ipipe)
                ' The laminar result already includes the design factor and returns before the
                ' coil correction. The transitional line result is not final; it falls through to
                ' the coil and design-factor steps below.
                If mdot < .TransLaminar_MassFlow Then
                    ' Laminar velocity: f = 64/Re
                    f_factor = 64.0F * .ReynoldsConstant / mdot * PipeObj(ipipe).DesignFactor(diaChangeEnum.diaSolver)
                    Exit Function
                ElseIf mdot < .TransTurbulent_MassFlow Then
                    ' Transitional Region: Colebrook Intercept and Slope
                    f_factor = .Colebrook_Trans_Intercept + .Colebrook_Trans_Slope * mdot
                Else
                    ' Turbulent flow
                    If RoughnessValueFeet > 0.0F Then
                        eps = RoughnessValueFeet / CSng(PipeObj(ipipe).IDFeet(diaChangeEnum.diaSolverReduced))
                        ' eps_d scales the stored relative roughness: a 0.0003 ft roughness in a
                        ' 0.1 ft bore gives 0.003, and against a stored 0.0015 that gives eps_d =
                        ' 2. Without an override eps_d is 1, so the stored roughness is used as
                        ' is.
                        eps_d = eps / .RelativeRoughness
                    Else
                        eps_d = 1.0F
                    End If

                    'ff fully turbulent factor
                    Select Case TVSimpleType
                        Case TVSimpleTypeEnum.ModifiedSwamee_Fast_Method
                            ' This is only a closed-form starting guess; the iterations below
                            ' refine it.
                            ClearFrictionFactor = (.SwameeConstant_A / Log10(.SwameeConstant_B * eps_d * 3.7 + .SwameeConstant_C / mdot ^ 0.9)) ^ 2

                        Case TVSimpleTypeEnum.Haaland_Fast_Method, TVSimpleTypeEnum.Haaland_Newton
                            ClearFrictionFactor = (.HaalandConstant_A / Log10(.HaalandConstant_B * eps_d ^ 1.11 + .HaalandConstant_C / mdot)) ^ 2

                        Case TVSimpleTypeEnum.Swamee_Fast_Method
                            ClearFrictionFactor = (.SwameeConstant_A / Log10(.SwameeConstant_B * eps_d + .SwameeConstant_C / mdot ^ 0.9)) ^ 2

                    End Select

                    ' Now apply Newton-Raphson to improve friction factor
                    ' Set iteration limit and convergence criterion
                    iterlim = 20
                    i = 0
                    ' Q is the Colebrook Reynolds term per unit of 1/sqrt(f), expressed through
                    ' mass flow.
                    Q = CDbl(.ColebrookConstant_C) / mdot

                    If TVSimpleType = TVSimpleTypeEnum.Haaland_Newton Then
                        ' Newton's method on x = 1/sqrt(f) for x + 2*log10(dh + Q*x) = 0. Since
                        ' d/dx log10(u) = u'/(u*ln 10) and 2.302585 is ln 10, the derivative is 1
                        ' + 2Q/(ln10*(dh + Q*x)), which G, bb and b1 supply.
                        b2 = 1.0# / Sqrt(CDbl(ClearFrictionFactor))
                        dh = CDbl(.ColebrookConstant_B) * CDbl(eps_d)
                        G = 2.0# * Q
                        bb = dh * 2.302585#
                        b1 = Q * 2.302585#
                        tol = 0.00000001#
                        ' x starts at 0, so the first test passes unless the first guess is within
                        ' 1e-8 of zero. The loop ends when a step changes x by less than 1e-8, or
                        ' after 21 steps.
                        Do While Not (Abs(b2 - x) < tol Or i > iterlim)
                            x = b2
                            ' function
                            fy = x + 2.0# * Log10(dh + Q * x)
                            ' derivative
                            fpy = 1.0# + G / (bb + b1 * x)
                            ' Newton step
                            b2 = x - fy / fpy
                            i += 1
                        Loop
                        ' The result comes from x, the last iterate before the final step, which
                        ' is within tolerance of it on convergence.
                        f_factor = (1.0# / x) ^ 2.0#
                        If i > iterlim Then
                            ' monitor convergence
                            SolverError = SolverErrorEnum.FRICTION_FACTOR_CONVERGENCE_ERROR
                            WriteLog()
                        End If
                    Else
                        ' Fixed-point iteration on f until the relative change is below 0.1%, or
                        ' after 21 passes.
                        tolerance = 0.001
                        deltax = 1
                        Do While Not (Abs(deltax) < tolerance Or i > iterlim)
                            fold = ClearFrictionFactor
                            If TVSimpleType = TVSimpleTypeEnum.ModifiedSwamee_Fast_Method Then
                                ' Here the Reynolds term is written directly as
                                ' ReynoldsConstant/mdot, i.e. 1/Re.
                                ClearFrictionFactor = (1 / (1.14 - 2 * Log10(PipeObj(ipipe).RelativeRoughness * eps_d + 9.35 * PipeObj(ipipe).ReynoldsConstant / _
                                                                            (mdot * Sqrt(ClearFrictionFactor)))) _
                                                        ) ^ 2
                            Else ' use colebrook
                                ClearFrictionFactor = (PipeObj(ipipe).ColebrookConstant_A / Log10(PipeObj(ipipe).ColebrookConstant_B * eps_d + Q / Sqrt(ClearFrictionFactor))) ^ 2
                            End If
                            deltax = (ClearFrictionFactor - fold) / ClearFrictionFactor
                            i += 1
                        Loop
                        f_factor = ClearFrictionFactor

                        If i > iterlim Then
                            ' monitor convergence
                            SolverError = SolverErrorEnum.FRICTION_FACTOR_CONVERGENCE_ERROR
                        End If
                        ' Iterating longer than AutoDetectCount passes is logged even when the
                        ' iteration converged.
                        If i > AutoDetectCount Then
                            WriteLog()
                        End If
                    End If
                End If
            End With

            ' Coil correction multiplies by (Re*ratio^2)^0.05 with Re = mdot/ReynoldsConstant: at
            ' Re*ratio^2 = 100000 the factor is 10^0.25, about 1.78.
            If PipeObj(ipipe).Geometry = PipeGeo.flxCoil And mdot > PipeObj(ipipe).TransLaminar_MassFlow Then
                ' f factor for coils without Newton correction
                f_factor = f_factor * (mdot / PipeObj(ipipe).ReynoldsConstant * PipeObj(ipipe).Coil_D_Ratio ^ 2) ^ 0.05
            End If

            ' The design factor is applied last, after the coil correction, on both the
            ' transitional and turbulent results.
            f_factor *= PipeObj(ipipe).DesignFactor(diaChangeEnum.diaSolver)

            Exit Function

        End If

        '
        '   REYNOLDS NUMBER RANGES
        '   ReStart is Laminar-Transition Boundary
        '   Rsreal is Transition-Turbulent Boundary

        Dim ReStart, Rsreal As Single
        ' Reynolds-number path: the laminar and turbulent boundaries come from system data rather
        ' than from the pipe.
        Rsreal = COMPDATA.SystemData.ReTransTurb
        ReStart = COMPDATA.SystemData.ReTransLam

        Dim Rs2, Re_Crit, fkp As Single
        ' The sign of Re does not matter; the caller's ByRef Re itself is not changed.
        Re_Crit = Abs(Re)

        'Formulation of friction factor is different for laminar, transitional
        '    and turbulent flows

        Dim FLAG As Integer = 0

        ' Below ReStart the factor is 64/|Re| times the design factor, with no coil correction and
        ' no saved warm start.
        If Re_Crit < ReStart Then

            'Laminar Flow : F = 64/Re
            f_factor = 64.0F / Re_Crit * PipeObj(ipipe).DesignFactor(diaChangeEnum.diaSolver)
            Exit Function

        ElseIf Re_Crit < Rsreal Then

            'Transitional Flow
            Rs2 = Re_Crit
            ' In the transition band the actual Re is kept in Rs2, and the turbulent factor is
            ' computed at the upper boundary Rsreal so it can be blended below.
            Re_Crit = Rsreal
            FLAG = -1

        End If

        'Turbulent flow formulation
        'Compute Moody friction factor for smooth pipe (just in turbulent region)

        With PipeObj(ipipe)

            ' Blasius option: Re 10000 gives 0.3164/10 = 0.03164, and Re 100000 gives 0.184/10 =
            ' 0.0184. It uses the input-side design factor and exits before interpolation, coil
            ' correction and saving, so in the transition band it returns the value at Rsreal.
            If .RoughnessTypeSelect(diaChangeEnum.diaSolver) = FlxRoughnessEnum.flxClassicBlasius AndAlso UseAlternateSmoothFriction Then
                If Abs(Re) > 20000 Then
                    ' use constant for Re >20000
                    f_factor = .DesignFactor(diaChangeEnum.diaInput) * 0.184 / Re_Crit ^ 0.2
                Else
                    f_factor = .DesignFactor(diaChangeEnum.diaInput) * 0.3164 / Re_Crit ^ 0.25
                End If

                Exit Function

            Else

                If RoughnessValueFeet > 0.0F Then
                    ' eps here is the relative roughness, absolute roughness divided by the solver
                    ' inside diameter.
                    eps = RoughnessValueFeet / .IDFeet(diaChangeEnum.diaSolverReduced)
                Else
                    eps = .eps(diaChangeEnum.diaSolver) / .IDFeet(diaChangeEnum.diaSolverReduced)
                End If

                ' A positive saved factor from an earlier call is the starting guess when saving
                ' is enabled; otherwise an explicit approximation is used, with log10 formed as
                ' ln/ln10.
                If .PreviousFfactor > 0.0F And StoreSavedPipeValue Then
                    fkp = .PreviousFfactor
                Else
                    ' Original algorithm for estimating the starting value of the friction factor
                    fkp = 0.25 / (Log(eps + 5.74 / Re_Crit ^ 0.9) / 2.302585) ^ 2   ' ff = ff initialized to fully turbulent formula
                End If

                ' Now apply Newton-Raphson to improve friction factor
                ' Set iteration limit and convergence criterion
                iterlim = 20
                i = 0
                tolerance = 0.001
                deltax = 1
                ' Colebrook in the form 1/sqrt(f) = 1.14 - 2*log10(eps + 9.35/(Re*sqrt f)). In the
                ' fully rough limit with eps = 0.001 this gives 1/(1.14+6)^2, about 0.0196. The
                ' loop stops when the relative change is below 0.1% or after 21 passes.
                Do While Not (Abs(deltax) < tolerance Or i > iterlim)
                    fold = fkp
                    If RoughnessValueFeet > 0.0F Then
                        eps = RoughnessValueFeet / CSng(.IDFeet(diaChangeEnum.diaSolverReduced))
                    Else
                        eps = .eps(diaChangeEnum.diaSolver) / CSng(.IDFeet(diaChangeEnum.diaSolverReduced))
                    End If
                    eps_d = eps + 9.35 / (Re_Crit * Sqrt(fkp))
                    fkp = 1 / (1.14 - 2.0 * Log(eps_d) / 2.302585) ^ 2
                    f_factor = fkp

                    deltax = (fkp - fold) / fkp
                    i += 1
                Loop

                ' On non-convergence the last iterate is still used, and the error is only
                ' flagged.
                If i > iterlim Then
                    ' monitor convergence
                    SolverError = SolverErrorEnum.FRICTION_FACTOR_CONVERGENCE_ERROR
                End If

            End If

            If FLAG <> 0 Then
                'Interpolate between laminar and turbulent, going from f=64./Rstar
                'at the laminar boundary to ff, the fully turbulent friction factor.
                f_factor = 0
                ' The blend runs from 64/ReStart at ReStart to the turbulent factor at Rsreal,
                ' evaluated at the actual Re: with ReStart 2000 the laminar end is 0.032.
                fkp = Interpolate_Y(Rs2, ReStart, Rsreal, 64.0F / ReStart, fkp)
            End If

            'Add coefficients on f factor to force match to analytical
            'solution of Shames for curved pipe.
            'Coiling correction
            If .Geometry = PipeGeo.flxCoil And Re_Crit > ReStart Then
                ' In the transition band Re_Crit equals Rsreal here, so the coil factor is taken
                ' at the turbulent boundary, not at the actual Re.
                fkp = fkp * (Re_Crit * .Coil_D_Ratio ^ 2) ^ 0.05
            End If

            If StoreSavedPipeValue Then
                ' The saved value excludes the design factor, so it can serve directly as the next
                ' call's starting guess.
                .PreviousFfactor = fkp
            End If

            f_factor = fkp * .DesignFactor(diaChangeEnum.diaSolver)

            ' write to log file
            If i > AutoDetectCount Then
                ' Long iteration counts are logged whether or not the iteration converged.
                WriteLog()
            End If

        End With

    End Function

End Module
