' Runs checks after a solution and writes warnings to the output form, reading results from the
' shared JctObj, PipeObj and SolverLegObj arrays, so it needs a finished solution. CheckSeparators
' compares each separator's requested removal of a species with how much of that species enters
' through its first pipe. CheckSonicChoking finds choked pipes and junctions from the solver legs,
' lists them, and adds the list to the output tabs under a new page. It then warns where a
' restriction's sonic area is larger than its physical flow area. CheckSameEnthalpyInOutPipes
' reports whether the stagnation enthalpy matches across a junction's first two pipes, and counts
' closed, isothermal, special and over-sonic cases as matching.
Option Strict Off
Option Explicit On

Imports EGIS.ShapeFileLib
Imports Northwoods.Go
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraTab.ViewInfo
Imports DevExpress.XtraTab

Partial Module SOLVMOD2

    '--------------------------------------------------------------------------------------
    ' Purpose: Checks the outflows of separators to check if they are valid.
    '--------------------------------------------------------------------------------------
    Friend Sub CheckSeparators()
        Dim FSpecFluidIndex As Integer
        Dim jctIndex As Integer
        Dim sp As Integer
        Dim n As Integer
        Dim pipeIndex As Integer
        Dim Flowrate As Double
        Dim UnitString As String
        Dim SpecifiedFlow As Double
        Dim SpecString As String
        Dim PipeFlow As Double
        Dim Arr() As Double

        ' Only separator junctions are checked. The flow entering is read from the pipe in the
        ' junction's first pipe slot.
        For jctIndex = 1 To MaxJctIndex
            If JctObj(jctIndex).JctType = JunctionEnum.JCT_Separator Then
                pipeIndex = JctObj(jctIndex).PipeIndex(1)
                ' Arr is sized for every pipe, but only the entry for the separator's pipe is
                ' read.
                ReDim Arr(MaxPipeIndex)
                GetPipeOutputVars(Arr, 4, "lbm/sec", pipeIndex, False, True, -1, False, 3)
                PipeFlow = Arr(pipeIndex)

                With JctObj(jctIndex).JSeparator ' Look at the separator outflows
                    For sp = 1 To .NumSpecies
                        ' FSpecFluidIndex stays 0 when the species name matches no pure fluid, and
                        ' that species is then skipped.
                        FSpecFluidIndex = 0
                        For n = 1 To NumberOfPureFluids
                            If PureFluidNames(n) = .SpeciesName(sp) Then
                                FSpecFluidIndex = n
                                Exit For
                            End If
                        Next n
                        If FSpecFluidIndex > 0 Then
                            ' Species flow entering is the pipe flow times that species'
                            ' concentration. For example, 10 lbm/sec at 0.1 gives 1 lbm/sec.
                            Flowrate = PipeFlow * PipeObj(pipeIndex).OutputConc(FSpecFluidIndex)
                            ' A negative requested rate warns only when none of the species
                            ' enters. If some enters, the next test is false, because a negative
                            ' value is never larger than a positive flow.
                            If .SpeciesFlowrate(sp) < 0.0# And Flowrate <= 0.0# Then
                                FORMOutput.WarningLevel = WarnTypeENUM.WARN_TYPE_WARNING
                                FORMOutput.LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Separator junction xxxx is trying to remove yyyy but none is entering junction.", CStr(JctObj(jctIndex).Number), PureFluidNames(FSpecFluidIndex)))
                            ' The requested rate is converted to lbm/sec before the comparison. A
                            ' request of 2 lbm/sec against 1 entering warns, and the message
                            ' quotes both values in the separator's own units.
                            ElseIf .SpeciesFlowrate(sp) * Convert_To_lbm_s(.FlowrateUnits) > Flowrate Then
                                UnitString = CStr(.SpeciesFlowrate(sp)) & " " & .FlowrateUnits
                                ' The entering flow is converted back to the user's units for the
                                ' message.
                                SpecifiedFlow = Flowrate * Convert_from_lbm_s(.FlowrateUnits)
                                SpecString = FormattedNumber(SpecifiedFlow, SpecifiedFlow, SpecifiedFlow, OutputData.Digits) & " " & .FlowrateUnits
                                FORMOutput.WarningLevel = WarnTypeENUM.WARN_TYPE_WARNING
                                FORMOutput.LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Separator junction xxxx is trying to remove yyyy of zzzz but only aaaa is entering junction.", CStr(JctObj(jctIndex).Number), UnitString, PureFluidNames(FSpecFluidIndex), SpecString))
                            End If
                        End If
                    Next sp
                End With
            End If
        Next jctIndex
    End Sub

    '--------------------------------------------------------------------------------------
    ' Purpose: Checks if there are any regular chokes and then checks sonic chokes.
    '--------------------------------------------------------------------------------------
    Friend Sub CheckSonicChoking()

        ' PURPOSE: Check any sonic choking of the pipes, orifices, screens, venturis etc.

        Dim FFullFlowEntJctIndexArr(MaxJctIndex) As Boolean
        Dim JctIndexFrom As Integer
        Dim leg As Integer
        Dim jct As Integer
        Dim LegPipe As Integer
        Dim pipe As Integer
        Dim RowNum As Integer
        ' Holds the choked pipe for each flagged junction. If several choked pipes meet one
        ' junction, the last one found is kept.
        Dim FullFlowEntJctIndexArr(MaxJctIndex) As Integer
        Dim Area1 As Single
        Dim JctNumber As Integer
        Dim HeadLoss1 As Single
        ' Marks spray or relief valve junctions with more than one open leg that are choked. Their
        ' discharge is reported instead of their properties.
        Dim IgnoreJctPropFlag() As Boolean
        ' Setting this is the only way the sonic choking tab gets built.
        Dim ChokeInPipes As Boolean = False
        ' Makes sure the blank separator line comes before the first critical warning only.
        Dim IsSonicFlowExceeded As Boolean = False
        Dim WarnMessage As String

        ' The list is cleared first, because it is filled fresh on each call before being placed
        ' on a tab.
        FORMOutput.LST_SonicChoking.Items.Clear()
        ReDim IgnoreJctPropFlag(MaxJctIndex)

        For leg = 1 To NumSolverLegObjs
            ' Legs with ChokeStatus below 2 are skipped entirely.
            If SolverLegObj(leg).ChokeStatus >= 2 Then
                ' Look for the pipes in the leg that are choked.
                For LegPipe = 1 To SolverLegObj(leg).NumPipes
                    pipe = SolverLegObj(leg).PipeIndex(LegPipe)
                    If PipeObj(pipe).ChokeStatus = ChokeParams.CHOKED_REGULAR Then
                        ChokeInPipes = True
                        ' Positive flow picks the junction at pipe end 2, and zero or negative
                        ' flow picks end 1. This is the junction the choked flow enters.
                        If PipeObj(pipe).OutputFlowPipe > 0.0# Then
                            JctIndexFrom = PipeObj(pipe).JctIndexAtPipeEnd(2)
                        Else
                            JctIndexFrom = PipeObj(pipe).JctIndexAtPipeEnd(1)
                        End If
                        FFullFlowEntJctIndexArr(JctIndexFrom) = True
                        FullFlowEntJctIndexArr(JctIndexFrom) = pipe
                    End If
                Next LegPipe

                ' Both the critical warning and the boundary caution below refer to the leg's last
                ' junction.
                jct = SolverLegObj(leg).LastJctIndex

                ' Only a set flow that exceeds choked flow gets a critical warning. Other choked
                ' statuses only add pipes to the list.
                Select Case SolverLegObj(leg).ChokeStatus
                    Case ChokeParams.SET_FLOW_EXCEEDS_CHOKED_FLOW
                        If IsSonicFlowExceeded = False Then
                            FORMOutput.LST_GeneralWarnings.Items.Add(" ")
                        End If

                        FORMOutput.WarningLevel = WarnTypeENUM.WARN_TYPE_CRITICAL_WARNING
                        IsSonicFlowExceeded = True
                        Select Case JctObj(jct).JctType
                            Case JunctionEnum.JCT_SetFlowOut
                                WarnMessage = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Specified flow out of junction xxxx is above sonic flow and cannot be supplied.", CStr(JctObj(jct).Number)) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Please review results and change your model.")
                            Case JunctionEnum.JCT_SetFlowThrough
                                WarnMessage = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Specified flow through junction xxxx is above sonic flow and cannot be supplied.", CStr(JctObj(jct).Number)) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Please review results and change your model.")
                            Case JunctionEnum.JCT_VariableConductance
                                ' A variable conductance junction gets the flow-control wording
                                ' when JctIsFCV is true, and the pressure-control wording
                                ' otherwise.
                                If JctIsFCV(jct) Then
                                    WarnMessage = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Specified flow through junction xxxx is above sonic flow and cannot be supplied.", CStr(JctObj(jct).Number)) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Please review results and change your model.")
                                Else
                                    WarnMessage = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Required flow to supply the pressure control valve at junction xxxx is above sonic flow and cannot be supplied.", CStr(JctObj(jct).Number)) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Please review results and change your model.")
                                End If
                            ' Any other last junction is described by the first and last pipes of
                            ' the leg.
                            Case Else
                                ' PRV or general flow thorugh a pipe or orifice etc.
                                WarnMessage = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Flow demand through the path starting at pipe xxxx and ending at pipe yyyy is above sonic flow and cannot be supplied.", CStr(PipeObj(SolverLegObj(leg).PipeIndex(1)).Number), CStr(PipeObj(SolverLegObj(leg).LastPipeIndex(False)).Number)) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Please review results and change your model.")
                        End Select
                        FORMOutput.LST_GeneralWarnings.Items.Add(WarnMessage)
                End Select

                ' Applies only when the leg ends at a pressure-type boundary and its last pipe is
                ' choked in the regular way. A stagnation source loses its static properties, and
                ' any other source loses its stagnation properties.
                If IsJctAPressTypeBoundary(jct) And PipeObj(SolverLegObj(leg).LastPipeIndex(False)).ChokeStatus = ChokeParams.CHOKED_REGULAR Then
                    FORMOutput.WarningLevel = WarnTypeENUM.WARN_TYPE_CAUTION
                    If IsSourceJctStagnation(jct) = True Then
                        FORMOutput.LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Junction xxxx is downstream of a shock, static properties cannot be calculated at junction.", CStr(JctObj(jct).Number)))
                    Else
                        FORMOutput.LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Junction xxxx is downstream of a shock, stagnation properties cannot be calculated at junction.", CStr(JctObj(jct).Number)))
                    End If
                End If

            End If
        Next leg

        ' Second pass over junctions that are not described by legs.
        For jct = 1 To MaxJctIndex
            ' Check for any spray type nozzle or relief valve junction sonic choking.
            ' If a choked spray type nozzle or relief valve junction has more than 1 leg,
            ' then ignore the properties of the junction.
            IgnoreJctPropFlag(jct) = False

            ' The flag copies the spray's own IsChoked result, so a spray that is not choked stays
            ' unflagged.
            If JctObj(jct).JctType = JunctionEnum.JCT_Spray And JctObj(jct).NumOpenLegsAtJct > 1 Then
                IgnoreJctPropFlag(jct) = JctObj(jct).JSpray.IsChoked
                If IgnoreJctPropFlag(jct) Then
                    ChokeInPipes = True
                End If
            End If

            If ReliefValveType(jct) = 3 And JctObj(jct).NumOpenLegsAtJct > 1 Then
                IgnoreJctPropFlag(jct) = JctObj(jct).JReliefValve.IsChoked
                If IgnoreJctPropFlag(jct) Then
                    ChokeInPipes = True
                End If
            End If

            ' A known-pressure junction with a nonzero first exit K and a static choke gets both a
            ' caution and a list entry right away. These entries come before the ones added in row
            ' order below.
            If JctObj(jct).JctType = JunctionEnum.JCT_KnownPressure Then
                If JctObj(jct).JPresKnown.K_Out(1) <> 0.0# Then
                    If JctObj(jct).JPresKnown.StaticKChoked Then
                        ChokeInPipes = True
                        FORMOutput.WarningLevel = WarnTypeENUM.WARN_TYPE_CAUTION
                        FORMOutput.LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Junction xxxx is downstream of a shock, stagnation properties cannot be calculated at junction.", CStr(JctObj(jct).Number)))
                        FORMOutput.LST_SonicChoking.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Sonic Choking Exists at Junction xxxx", CStr(JctObj(jct).Number) & " (" & JctObj(jct).Name & ")"))
                    End If
                End If
            End If

        Next jct

        If ChokeInPipes Then
            With FORMOutput.LST_SonicChoking
                ' Rows are visited in display order through JctIndexFromRow, so the list follows
                ' the junction row order.
                For RowNum = 1 To MaxJctIndex
                    jct = JctIndexFromRow(RowNum)
                    ' A flagged junction can get two entries: one for a choked pipe entering it,
                    ' and one for its discharge.
                    If IgnoreJctPropFlag(jct) Then
                        If FFullFlowEntJctIndexArr(jct) Then
                            JctNumber = JctObj(jct).Number
                            pipe = PipeObj(FullFlowEntJctIndexArr(jct)).Number
                            .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Sonic Choking Exists at Pipe xxxx where it connects to Junction yyyy", CStr(pipe), CStr(JctNumber) & " (" & JctObj(jct).Name & ")"))
                        End If
                        If IgnoreJctPropFlag(jct) Then
                            JctNumber = JctObj(jct).Number
                            .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Sonic Choking Exists at Discharge of Junction xxxx", CStr(JctNumber) & " (" & JctObj(jct).Name & ")"))
                        End If
                    Else
                        ' An unflagged junction is listed at junction level only when a
                        ' regular-choked pipe enters it.
                        If FFullFlowEntJctIndexArr(jct) Then
                            JctNumber = JctObj(jct).Number
                            .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Sonic Choking Exists at Junction xxxx", CStr(JctNumber) & " (" & JctObj(jct).Name & ")"))
                        End If
                    End If
                Next RowNum
            End With

            ' The page holds the list control itself, which is docked to fill it before the page
            ' is added to the general output tabs.
            Dim tabPage As New RENVEVIATabPage
            With tabPage
                .Name = "Sonic Choking"
                .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Sonic Choking")
                .Tag = "Sonic Choking"
                .Controls.Add(FORMOutput.LST_SonicChoking)
                .BackColor = SystemColors.Control
            End With
            FORMOutput.LST_SonicChoking.Dock = DockStyle.Fill
            FORMOutput.TAB_GeneralOutput.TabPages.Add(tabPage)
        End If

        ' Third pass: checks orifices, screens, sprays and venturis for sonic area against
        ' physical area.
        For RowNum = 1 To MaxJctIndex
            jct = JctIndexFromRow(RowNum)
            ' Area1 is reset on each row to a value too large to exceed. A junction whose case
            ' sets no area can therefore never warn, even though HeadLoss1 keeps the previous
            ' row's value.
            Area1 = 1.0E+30!
            Select Case JctObj(jct).JctType

                Case JunctionEnum.JCT_Orifice
                    With JctObj(jct).JOrifice
                        ' The physical area is used only when no restricted-area units exist but
                        ' flow-area units do. This matches the warning text about no CdA being
                        ' given.
                        If Not UnitsExist(.RestrictedAreaUnits) And UnitsExist(.FlowAreaUnits) Then
                            Area1 = .FlowAreaSolver
                        End If
                        ' HeadLoss1 holds the sonic area from FindSonicAreaForOutput and is
                        ' compared with Area1 below.
                        HeadLoss1 = FindSonicAreaForOutput(jct)
                    End With

                Case JunctionEnum.JCT_Screen
                    With JctObj(jct).JScreen
                        If Not UnitsExist(.RestrictedAreaUnits) And UnitsExist(.FlowAreaUnits) Then
                            Area1 = .FlowAreaSolver
                        End If
                        HeadLoss1 = FindSonicAreaForOutput(jct)
                    End With

                Case JunctionEnum.JCT_Spray
                    With JctObj(jct).JSpray
                        If Not UnitsExist(.RestrictedAreaUnits) And UnitsExist(.FlowAreaUnits) Then
                            Area1 = .CdASolver
                            ' For a spray, the sonic area is computed only inside this test and
                            ' uses the spray's FlowOut.
                            HeadLoss1 = FindSonicAreaForOutput(jct, .FlowOut)
                        End If
                    End With

                Case JunctionEnum.JCT_Venturi
                    With JctObj(jct).JVenturi
                        If Not UnitsExist(.RestrictedAreaUnits) And UnitsExist(.FlowAreaUnits) Then
                            ' A venturi takes its raw FlowArea converted to square feet, while the
                            ' other types use solver area values.
                            Area1 = .FlowArea * Convert_To_Feet_Squared(.FlowAreaUnits)
                        End If
                        HeadLoss1 = FindSonicAreaForOutput(jct)
                    End With

            End Select

            ' For example, a sonic area of 0.02 ft² against a physical area of 0.015 ft² gives
            ' this warning.
            If HeadLoss1 > Area1 Then
                FORMOutput.WarningLevel = WarnTypeENUM.WARN_TYPE_WARNING
                FORMOutput.LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Physical flow area is less than the sonic area at junction xxxx", CStr(JctObj(jct).Number)) & ". " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Sonic choking probably exists but was ignored in this solution because no CdA was specified."))
            End If
        Next RowNum

    End Sub

    '--------------------------------------------------------------------------------------
    ' Purpose: Checks if the stagnation enthalpies of the inlet and outlet pipes at a
    ' junction are the same.
    ' Argument Definitions:
    ' -----------------------
    ' JctIndex                Index of the junction to check.
    ' IgnoreOutFlowGroupType  When true, pipes in outflow legs are not checked.
    '--------------------------------------------------------------------------------------
    Friend Function CheckSameEnthalpyInOutPipes(ByRef JctIndex As Integer, ByRef IgnoreOutFlowGroupType As Boolean) As Boolean
        ' In EXE_Mode, runtime errors are skipped and execution carries on, so the result is
        ' whatever was last assigned.
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim LegIndex As Integer
        Dim InStation1 As Integer
        Dim OutStation2 As Integer
        Dim PipeIndex1, PipeIndex2 As Integer

        ' A closed junction, SpecialCondition 1, or an all-isothermal model counts as matching
        ' without any comparison.
        If Not String.IsNullOrEmpty(JctObj(JctIndex).JctClosedBy) Or JctObj(JctIndex).SpecialCondition = 1 Or AllPipesIsothermal Then
            CheckSameEnthalpyInOutPipes = True
            Exit Function
        End If

        ' Only the pipes in the junction's first two slots are compared, looked up from their pipe
        ' numbers.
        PipeIndex1 = PipeIndexFromTag(JctObj(JctIndex).PipeNumber(1))
        PipeIndex2 = PipeIndexFromTag(JctObj(JctIndex).PipeNumber(2))

        ' A missing pipe gives index 0, and the check then counts as passed.
        If PipeIndex1 = 0 Or PipeIndex2 = 0 Then
            CheckSameEnthalpyInOutPipes = True
            Exit Function
        End If

        ' A closed pipe on either side also counts as matching.
        If Not String.IsNullOrEmpty(PipeObj(PipeIndex1).PipeClosedBy) Or Not String.IsNullOrEmpty(PipeObj(PipeIndex2).PipeClosedBy) Then
            CheckSameEnthalpyInOutPipes = True
            Exit Function
        End If

        ' When asked, a pipe in an outflow leg on either side ends the check as matching.
        If IgnoreOutFlowGroupType Then
            LegIndex = PipeObj(PipeIndex1).PipeInWhichLeg
            If SolverLegObj(LegIndex).FlowGroup = CLegObject.leggroupEnum.leggroupOutflow Then
                CheckSameEnthalpyInOutPipes = True
                Exit Function
            End If
            LegIndex = PipeObj(PipeIndex2).PipeInWhichLeg
            If SolverLegObj(LegIndex).FlowGroup = CLegObject.leggroupEnum.leggroupOutflow Then
                CheckSameEnthalpyInOutPipes = True
                Exit Function
            End If
        End If

        ' Determine the incoming pipe end and the outgoing pipe end
        InStation1 = FindPipeEndpoint(PipeIndex1, JctIndex)
        ' The endpoint indexes pick which station of each pipe's output arrays faces this
        ' junction.
        OutStation2 = FindPipeEndpoint(PipeIndex2, JctIndex)

        ' For these two types, enthalpy is compared only when energy is balanced and the two pipes
        ' meet at different end indexes.
        If JctObj(JctIndex).JctType = JunctionEnum.JCT_SetPressThrough Or JctObj(JctIndex).JctType = JunctionEnum.JCT_KnownPressure Then
            If JctObj(JctIndex).SpecificJunctionType.BalanceEnergy = False Then
                CheckSameEnthalpyInOutPipes = True
                Exit Function
            Else
                If InStation1 = OutStation2 Then
                    CheckSameEnthalpyInOutPipes = True
                    Exit Function
                End If
            End If
        End If

        ' Look for non-isothermal conditions (all other conditions)

        ' *** JUST LOOK FOR SAME ENTHALPY ***
        LegIndex = PipeObj(PipeIndex1).PipeInWhichLeg
        ' An isothermal second pipe, nearly equal stagnation enthalpies, or a first pipe whose leg
        ' exceeds choked flow all count as matching.
        If PipeObj(PipeIndex2).HeatTransferModel = HeatTransferModelEnum.HEAT_TRANSFER_ISOTHERMAL Then
            CheckSameEnthalpyInOutPipes = True
        ElseIf NearRealNumbers(PipeObj(PipeIndex1).OutputEnthalpyStag(InStation1), PipeObj(PipeIndex2).OutputEnthalpyStag(OutStation2), 0.999) Then
            CheckSameEnthalpyInOutPipes = True
        ElseIf SolverLegObj(LegIndex).ChokeStatus = ChokeParams.SET_FLOW_EXCEEDS_CHOKED_FLOW Then
            ' Bug #2985 - If we're above sonic flow, then avoid having the energy balance screwed up by
            ' using the inlet enthalpy to both pipes. If there's a control valve the enthalpy appears to not
            ' be conserved when in reality it still is. The loss shows up as a pressure drop instead.
            CheckSameEnthalpyInOutPipes = True
        Else
            ' False is returned only when every earlier test has failed.
            CheckSameEnthalpyInOutPipes = False
        End If

    End Function


End Module
