' Runs the concentration and enthalpy convergence passes of an iterative solver, plus a saturation
' check on the solved pipes. UpdateConcentrations and UpdateEnthalpies follow one pattern. Each
' snapshots every junction's current value, calls the recalculation routine, measures the change
' per junction against absolute and relative tolerances, and combines the two tests in the mode
' held in SolutionData. Both then refresh FORMIterate with their largest residuals and stop early
' if CancelSolver reports a cancel. They can also append a record to the History ring buffer,
' whose write position HistoryNumber they share. CheckSaturationConditions runs separately: it
' compares static temperature at both ends of each pipe with a saturation temperature and lists
' every violation in the output form's general warnings.
Option Strict Off
Option Explicit On
Imports System.Math
Imports DevExpress.XtraEditors
Imports VB = Microsoft.VisualBasic

Partial Module SOLVMOD2

    '================================================================================
    '	Code that may be modularized in the future
    '================================================================================

    Friend Sub UpdateConcentrations(ByRef CConvergenceFlag As Boolean, ByRef PIterations As Integer, ByRef THIterations As Integer, ByRef CIterations As Integer, ByRef FlowIterations As Integer, _
        Optional ByRef UpdateIterations As Boolean = True, Optional ByRef ShowIterateFormMessages As Boolean = False)

        ' Sets CConvergenceFlag from the change in every junction's mass fraction for every pure
        ' fluid across one call to CalcJctandPipeConcentrations. CIterations and FlowIterations
        ' are added to the running totals only for display and history. With UpdateIterations
        ' False, both the form update and history are skipped.
        Dim AbsConcentrationConvergence As Boolean
        Dim RelConcentrationConvergence As Boolean
        Dim Junction As Integer
        ' Index into JctObj of the junction with the largest absolute change. It stays 0 when no
        ' change exceeds zero, and the history step below then records junction number 0.
        Dim MaxAbsResidualJunction As Integer
        Dim MaxRelResidualJunction As Integer
        Dim MaxAbsResidualValue As Single
        Dim MaxRelResidualValue As Single
        Dim Fluid As Integer

        ' Each test starts as passing and is cleared by any single failing junction and fluid
        ' pair.
        AbsConcentrationConvergence = True
        RelConcentrationConvergence = True
        ' The output flag starts False, so the Either and Both cases below can only raise it, and
        ' an unlisted tolerance type leaves it False.
        CConvergenceFlag = False

        MaxAbsResidualValue = 0
        MaxRelResidualValue = 0

        'save the current mass fractions
        For Junction = 1 To MaxJctIndex
            ' The snapshot must be taken before the recalculation, because the comparison loop
            ' reads it back through GetSavedConc as the previous iterate.
            JctObj(Junction).SaveRestoreConcentrations(saverestoreEnum.dataSave)
        Next

        'calculate the new mass fractions
        CalcJctandPipeConcentrations(True, True)

        'Compare the old mass fractions to the new mass fractions and check convergence
        'loop by fluid and station
        For Fluid = 1 To NumberOfPureFluids
            ' Every junction is tested for every pure fluid, so one fluid at one junction outside
            ' tolerance is enough to fail that test for the whole pass.
            For Junction = 1 To MaxJctIndex

                With JctObj(Junction)
                    If System.Math.Abs(.OutputConc(Fluid) - .GetSavedConc(Fluid)) > AbsConcentrationTolerance _
                      Then AbsConcentrationConvergence = False
                    ' A nonzero saved value gives a true relative change: 0.20 to 0.21 is an
                    ' absolute change of 0.01 and a relative change of 0.05. A saved value of zero
                    ' would divide by zero, so the absolute change is compared with the relative
                    ' tolerance instead.
                    If System.Math.Abs(.GetSavedConc(Fluid)) > 0 Then
                        If System.Math.Abs((.OutputConc(Fluid) - .GetSavedConc(Fluid)) / .GetSavedConc(Fluid)) > RelConcentrationTolerance _
                            Then RelConcentrationConvergence = False
                    Else
                        If System.Math.Abs(.OutputConc(Fluid) - .GetSavedConc(Fluid)) > RelConcentrationTolerance _
                            Then RelConcentrationConvergence = False
                    End If
                    ' Maxima use strict greater-than, so on a tie the first pair in loop order is
                    ' kept, fluid by fluid and then by junction index. These maxima are only
                    ' reported; they take no part in the convergence decision.
                    If System.Math.Abs(.OutputConc(Fluid) - .GetSavedConc(Fluid)) > MaxAbsResidualValue Then 'save max absolute residual
                        MaxAbsResidualValue = System.Math.Abs(.OutputConc(Fluid) - .GetSavedConc(Fluid))
                        MaxAbsResidualJunction = Junction
                    End If
                    ' Same zero guard as above: with a saved value of 0 and a new value of 0.003,
                    ' the recorded relative residual is 0.003.
                    If System.Math.Abs(.GetSavedConc(Fluid)) > 0 Then
                        If System.Math.Abs((.OutputConc(Fluid) - .GetSavedConc(Fluid)) / .GetSavedConc(Fluid)) > MaxRelResidualValue Then 'save max relative residual
                            MaxRelResidualValue = System.Math.Abs((.OutputConc(Fluid) - .GetSavedConc(Fluid)) / .GetSavedConc(Fluid))
                            MaxRelResidualJunction = Junction
                        End If
                    Else
                        If System.Math.Abs(.OutputConc(Fluid) - .GetSavedConc(Fluid)) > MaxRelResidualValue Then 'save max relative residual
                            MaxRelResidualValue = System.Math.Abs(.OutputConc(Fluid) - .GetSavedConc(Fluid))
                            MaxRelResidualJunction = Junction
                        End If
                    End If
                End With
            Next Junction
        Next Fluid

        ' Absolute only, relative only, either test or both tests, chosen by ConcentrationType.
        Select Case SolutionData.ConcentrationType
            Case TemperatureEnthalpyAndMassFractionToleranceEnum.tempenthConvergeAbsolute 'absolute only
                CConvergenceFlag = AbsConcentrationConvergence
            Case TemperatureEnthalpyAndMassFractionToleranceEnum.tempenthConvergeRelative 'relative only
                CConvergenceFlag = RelConcentrationConvergence
            Case TemperatureEnthalpyAndMassFractionToleranceEnum.tempenthConvergeEither 'absolute or relative
                If AbsConcentrationConvergence Or RelConcentrationConvergence Then CConvergenceFlag = True
            Case TemperatureEnthalpyAndMassFractionToleranceEnum.tempenthConvergeBoth 'absolute and relative
                If AbsConcentrationConvergence And RelConcentrationConvergence Then CConvergenceFlag = True
        End Select

        ' Called after the convergence decision and before any reporting, whether or not
        ' convergence was reached.
        Call UpdateDynamicMixtureFlags()

        If UpdateIterations Then
            With FORMIterate
                ' The concentration residuals and iteration totals are new here. The pressure,
                ' temperature/enthalpy and flow residuals are read back from FORMIterate's own
                ' text boxes and passed as they stand. The local CIterations and FlowIterations
                ' are added to the running totals, which this routine leaves unchanged.
                Call UpdateFormIterate(TotalPIterations, TotalTHIterations, TotalFlowIterations + FlowIterations, TotalCIterations + CIterations, CommonNumbers.CSingle(.TXT_P_Out_Abs.Text, False, False), CommonNumbers.CSingle(.TXT_TH_Out_Abs.Text, False, False), CommonNumbers.CSingle(.TXT_Q_Out_Abs.Text, False, False), MaxAbsResidualValue, CommonNumbers.CSingle(.TXT_P_Out_Rel.Text, False, False), CommonNumbers.CSingle(.TXT_TH_Out_Rel.Text, False, False), CommonNumbers.CSingle(.TXT_Q_Out_Rel.Text, False, False), MaxRelResidualValue)
            End With

            ' A cancel skips the history record, but CConvergenceFlag has already been set and is
            ' returned as computed.
            If CancelSolver() = True Then GoTo CancelExit

            If SolutionData.KeepHistory = True Then

                HistoryNumber = HistoryNumber + 1
                ' History is used as a ring of 10000 slots starting at 1, so the record after slot
                ' 10000 overwrites slot 1.
                If HistoryNumber > 10000 Then HistoryNumber = 1

                With History(HistoryNumber)
                    .HType = "C"
                    .Flow_Total = TotalFlowIterations + FlowIterations
                    .P_Total = TotalPIterations
                    .TH_Total = TotalTHIterations
                    .C_Total = TotalCIterations + CIterations
                    ' Local pressure and T/H counts are carried forward from the previous record.
                    ' In slot 1, including after a wrap, they keep whatever the slot already held.
                    If HistoryNumber > 1 Then
                        .P_Local = History(HistoryNumber - 1).P_Local
                        .TH_Local = History(HistoryNumber - 1).TH_Local
                    End If
                    .MaxResAbs = MaxAbsResidualValue
                    .MaxResRel = MaxRelResidualValue
                    ' Residual locations are stored as the JctObj Number rather than the array
                    ' index, with 0 when no junction recorded a change.
                    If MaxAbsResidualJunction > 0 Then
                        .MaxJctAbs = JctObj(MaxAbsResidualJunction).Number
                    Else
                        .MaxJctAbs = 0
                    End If
                    If MaxRelResidualJunction > 0 Then
                        .MaxJctRel = JctObj(MaxRelResidualJunction).Number
                    Else
                        .MaxJctRel = 0
                    End If
                    ' This pass tracks no pipe residuals, so both pipe fields get -1.
                    .MaxPipeAbs = -1
                    .MaxPipeRel = -1
                End With
            End If

        End If

' Reached both by normal fall-through and by the GoTo on cancel.
CancelExit:
    End Sub


    Friend Sub UpdateEnthalpies(ByRef HConvergenceFlag As Boolean, ByRef PIterations As Integer, ByRef THIterations As Integer, ByRef CIterations As Integer, ByRef FlowIterations As Integer, _
        Optional ByRef FlowGroupTypeMax As CLegObject.leggroupEnum = CLegObject.leggroupEnum.leggroupInflow, _
        Optional ByRef UpdateIterations As Boolean = True, _
        Optional ByRef ShowIterateFormMessages As Boolean = False, _
        Optional ByRef SkipIfIsothermal As Boolean = True)

        'in cases of closed loops, set FlowGroupTypeMax as one where it is desireable not to check enthalpy convergence
        'this can speed convergence

        Dim JctEnthalpy(MaxJctIndex) As Double
        ' Sets HConvergenceFlag from the change in each junction's stagnation enthalpy across one
        ' call to CalcJctEnthalpies. If that passes, qualifying two-pipe junctions must also carry
        ' the same enthalpy in and out. Junctions with a nonempty JctClosedBy, or whose
        ' JctMinFlowGroupType exceeds FlowGroupTypeMax, are left out of the tolerance test.
        Dim AbsEnthalpyConvergence As Boolean
        Dim RelEnthalpyConvergence As Boolean
        Dim Junction As Integer
        Dim MaxAbsResidualJunction As Integer
        Dim MaxRelResidualJunction As Integer
        Dim MaxAbsResidualValue As Single
        Dim MaxRelResidualValue As Single
        Dim TPipeIndex As Integer
        Dim Same As Boolean
        Dim CheckCloses As Boolean

        ' With every pipe isothermal and SkipIfIsothermal True, the pass reports convergence at
        ' once. It then does no recalculation, no form update and no history write.
        If AllPipesIsothermal And SkipIfIsothermal = True Then
            HConvergenceFlag = True
            GoTo CancelExit
        End If

        ' As in UpdateConcentrations, both tests start as passing and the output flag starts
        ' False.
        AbsEnthalpyConvergence = True
        RelEnthalpyConvergence = True
        HConvergenceFlag = False

        MaxAbsResidualValue = 0
        MaxRelResidualValue = 0

        'save the current enthalpy values and temperatures
        For Junction = 1 To MaxJctIndex
            ' JctEnthalpy holds the previous iterate because the recalculation overwrites
            ' OutputEnthalpyStag; its slot 0 is never used.
            JctEnthalpy(Junction) = JctObj(Junction).OutputEnthalpyStag
            'only enthalpy or temperature is calculated, if you check enthalpies th temp need not be checked
            If JctIsPRV(Junction) Then 'set temperature equal to the input temp for a PRV (output temp calc'ed in JctCalcModule)
                ' For a PRV junction the baseline is the inlet stagnation enthalpy of the pipe in
                ' the junction's second pipe slot. The later comparison therefore measures the
                ' junction's new output against that pipe's inlet value.
                TPipeIndex = JctObj(Junction).PipeIndex(2)
                JctEnthalpy(Junction) = PipeObj(TPipeIndex).OutputEnthalpyStag(CLegObject.pipeendEnum.pipeinlet)
            End If
        Next Junction

        'calculate the new enthalpy values
        CalcJctEnthalpies(SkipIfIsothermal)

        'check the convergence of enthalpy values
        For Junction = 1 To MaxJctIndex
            With JctObj(Junction)
                ' Both conditions use non-short-circuit And, so both are evaluated. A junction is
                ' tested only when JctClosedBy is Nothing or empty and its minimum flow group type
                ' is at most FlowGroupTypeMax, which defaults to leggroupInflow.
                If (String.IsNullOrEmpty(.JctClosedBy) And (JctMinFlowGroupType(Junction) <= FlowGroupTypeMax)) = True Then

                    If System.Math.Abs(.OutputEnthalpyStag - JctEnthalpy(Junction)) > AbsTemperatureEnthalpyTolerance _
                        Then AbsEnthalpyConvergence = False
                    ' Same zero guard as for mass fractions: a zero baseline switches the relative
                    ' test to the absolute change. For example, 250000 to 250100 is 100 absolute
                    ' and 0.0004 relative.
                    If System.Math.Abs(JctEnthalpy(Junction)) > 0 Then
                        If System.Math.Abs((.OutputEnthalpyStag - JctEnthalpy(Junction)) / JctEnthalpy(Junction)) > RelTemperatureEnthalpyTolerance Then RelEnthalpyConvergence = False
                    Else
                        If System.Math.Abs(.OutputEnthalpyStag - JctEnthalpy(Junction)) > RelTemperatureEnthalpyTolerance Then RelEnthalpyConvergence = False
                    End If

                    ' Maxima consider only junctions admitted by the filter above, so an excluded
                    ' junction is never reported as the worst one.
                    If System.Math.Abs(.OutputEnthalpyStag - JctEnthalpy(Junction)) > MaxAbsResidualValue Then 'save max absolute residual
                        MaxAbsResidualValue = System.Math.Abs(.OutputEnthalpyStag - JctEnthalpy(Junction))
                        MaxAbsResidualJunction = Junction
                    End If
                    If System.Math.Abs(JctEnthalpy(Junction)) > 0 Then
                        If System.Math.Abs((.OutputEnthalpyStag - JctEnthalpy(Junction)) / JctEnthalpy(Junction)) > MaxRelResidualValue Then 'save max relative residual
                            MaxRelResidualValue = System.Math.Abs((.OutputEnthalpyStag - JctEnthalpy(Junction)) / JctEnthalpy(Junction))
                            MaxRelResidualJunction = Junction
                        End If
                    Else
                        If System.Math.Abs(.OutputEnthalpyStag - JctEnthalpy(Junction)) > MaxRelResidualValue Then 'save max relative residual
                            MaxRelResidualValue = System.Math.Abs(.OutputEnthalpyStag - JctEnthalpy(Junction))
                            MaxRelResidualJunction = Junction
                        End If
                    End If

                End If
            End With
        Next Junction

        ' Uses TemperatureEnthalpyType, a setting separate from the ConcentrationType used for
        ' mass fractions; an unlisted value leaves the flag False.
        Select Case SolutionData.TemperatureEnthalpyType
            Case TemperatureEnthalpyAndMassFractionToleranceEnum.tempenthConvergeAbsolute 'absolute only
                HConvergenceFlag = AbsEnthalpyConvergence
            Case TemperatureEnthalpyAndMassFractionToleranceEnum.tempenthConvergeRelative 'relative only
                HConvergenceFlag = RelEnthalpyConvergence
            Case TemperatureEnthalpyAndMassFractionToleranceEnum.tempenthConvergeEither  'absolute or relative
                If AbsEnthalpyConvergence Or RelEnthalpyConvergence Then HConvergenceFlag = True
            Case TemperatureEnthalpyAndMassFractionToleranceEnum.tempenthConvergeBoth 'absolute and relative
                If AbsEnthalpyConvergence And RelEnthalpyConvergence Then HConvergenceFlag = True
        End Select

        'check if in and out enthalpies are the same for junctions with one In and one out pipe ------------------------------------
        If HConvergenceFlag = True Then
            ' Runs only after the tolerance test has passed and can only turn the flag back to
            ' False. It covers junctions with exactly two pipes, except phase separators, from/to
            ' and multipath junctions, and flow junctions with a nonzero FlowJct.
            For Junction = 1 To MaxJctIndex
                'Loop stops as soon as a mismatch is found
                If JctObj(Junction).NumberOfPipes = 2 AndAlso JctObj(Junction).JctType <> JunctionTypeEnum.jcttypePhaseSep _
                    And JctObj(Junction).JctType <> JunctionTypeEnum.jcttypeFromTo And (JctObj(Junction).JctType <> JunctionTypeEnum.jcttypeFlow Or JctObj(Junction).FlowJct = 0) _
                    And JctObj(Junction).JctType <> JunctionTypeEnum.jcttypeMultiPath Then
                    CheckCloses = True
                    ' A single mismatching junction overrides the tolerance result for the whole
                    ' pass.
                    Same = CheckSameEnthalpyInOutPipes(Junction, CheckCloses)
                    If Same = False Then
                        HConvergenceFlag = False
                        Exit For
                    End If
                End If
            Next Junction

        End If

        ' Scaling happens after the convergence decision, so Enthalpy_Tol_Factor_Abs changes only
        ' the absolute residual shown and stored, not whether the pass converged. For example, a
        ' raw maximum of 50 with a factor of 0.001 is reported as 0.05.
        MaxAbsResidualValue = MaxAbsResidualValue * Enthalpy_Tol_Factor_Abs

        If UpdateIterations Then
            With FORMIterate
                ' Here the temperature/enthalpy residuals and totals are new. THIterations and
                ' FlowIterations are added to the running totals for display, while the other
                ' residuals are read back from FORMIterate.
                Call UpdateFormIterate(TotalPIterations, TotalTHIterations + THIterations, TotalFlowIterations + FlowIterations, TotalCIterations, CommonNumbers.CSingle(.TXT_P_Out_Abs.Text, False, False), MaxAbsResidualValue, CommonNumbers.CSingle(.TXT_Q_Out_Abs.Text, False, False), CommonNumbers.CSingle(.TXT_Concentration_Out_Abs.Text, False, False), CommonNumbers.CSingle(.TXT_P_Out_Rel.Text, False, False), MaxRelResidualValue, CommonNumbers.CSingle(.TXT_Q_Out_Rel.Text, False, False), CommonNumbers.CSingle(.TXT_Concentration_Out_Rel.Text, False, False))
            End With

            ' A cancel returns the flag already computed, including any downgrade from the
            ' two-pipe check, and writes no history.
            If CancelSolver() = True Then GoTo CancelExit

            If SolutionData.KeepHistory = True Then

                HistoryNumber = HistoryNumber + 1
                If HistoryNumber > 10000 Then HistoryNumber = 1

                With History(HistoryNumber)
                    .HType = "H"
                    ' Unlike the form update above, the stored flow total does not include the
                    ' local FlowIterations.
                    .Flow_Total = TotalFlowIterations
                    .P_Total = TotalPIterations
                    .TH_Total = TotalTHIterations + THIterations
                    .C_Total = TotalCIterations
                    If HistoryNumber > 1 Then
                        .P_Local = History(HistoryNumber - 1).P_Local
                        .TH_Local = History(HistoryNumber - 1).TH_Local
                    End If
                    .MaxResAbs = MaxAbsResidualValue
                    .MaxResRel = MaxRelResidualValue
                    ' Unlike the concentration record, the junction fields are not written when no
                    ' junction was found, so the slot keeps its earlier values.
                    If MaxAbsResidualJunction > 0 Then
                        .MaxJctAbs = JctObj(MaxAbsResidualJunction).Number
                    End If
                    If MaxRelResidualJunction > 0 Then
                        .MaxJctRel = JctObj(MaxRelResidualJunction).Number
                    End If
                    .MaxPipeAbs = -1
                    .MaxPipeRel = -1
                End With
            End If
        End If

CancelExit:
    End Sub



    Friend Sub CheckSaturationConditions()

        'routine loops through all pipes and checks saturation conditions
        '   does not checking for two phase in the case of a saturated inflow

        Dim EndA As Integer
        ' EndI is the pipe's position in PipeObj taken from PipeIndexFromRow, so pipes are visited
        ' in that mapping's order. EndA selects end 1, reported as inlet, or end 2, reported as
        ' outlet.
        Dim EndI As Integer

        Dim Fluid As Integer
        Dim PipeIndex As Integer
        Dim PipeNumber As String
        Dim PressureStatic As Double
        Dim Temperature As Double
        Dim SaturationTemperature As Single
        Dim PartialPressure As Double
        Dim MessageHead As Integer
        Dim warningmsg As String
        Dim lbox As ListBox
        Dim DisplayUnits As String
        Dim ConcCheck As Boolean
        Dim msgwarning As Boolean

        'routine now checks saturation for a fluid mixture, reguardless of its Pure or FORMulated
        Select Case COMPDATA.SystemData.DatabaseSource
            ' THERMO and REFPROP sources get a per-fluid check using each fluid's saturation
            ' temperature and partial pressure. REFPROP70 gets one mixture check with fluid index
            ' 0. Any other source exits with no checks and no warnings.
            Case DatabaseSourceEnum.defDataSourceTHERMO,
            DatabaseSourceEnum.defDataSourceREFPROP
                ConcCheck = True

            Case DatabaseSourceEnum.defDataSourceREFPROP70
                ConcCheck = False

            Case Else
                Exit Sub
        End Select

        ' MessageHead goes from 0 to -1 once the header is written, so the blank line and header
        ' appear at most once per call however many ends fail.
        MessageHead = 0
        lbox = FORMOutput.LST_GeneralWarnings

        For PipeIndex = 1 To MaxPipeIndex
            EndI = PipeIndexFromRow(PipeIndex)
            ' Only pipes whose leg type ranks below legtypeReverseLeg are checked; other pipes
            ' produce no warnings.
            If SolverLegObj(PipeObj(EndI).PipeInWhichLeg).LegType < LegTypeEnum.legtypeReverseLeg Then
                'now check saturation for end 1 then end 2 -----------------------------------------------------------
                For EndA = 1 To 2

                    If ConcCheck = True Then
                        For Fluid = 1 To NumberOfPureFluids
                            ' Fluids with a mass fraction of zero or less at this pipe are
                            ' skipped.
                            If PipeObj(EndI).OutputConc(Fluid) > 0 Then
                                SaturationTemperature = GetSaturationTemperature(EndI, Fluid, EndA, PartialPressure)
                                ' Saturation is judged on static temperature, derived from the
                                ' end's stagnation pressure and temperature together with its Mach
                                ' number, gamma and Rg.
                                GetPandTStatic(EndI, PipeObj(EndI).OutputPressureStag(EndA), PipeObj(EndI).OutputTemperatureStag(EndA), PipeObj(EndI).OutputMachNumber(EndA), PipeObj(EndI).OutputGamma(EndA), PipeObj(EndI).OutputRg(EndA), PressureStatic, Temperature, -1) 'static temperature
                                If Temperature < SaturationTemperature Then
                                    ' Any violation raises the output form's warning level to 3
                                    ' before the line is added.
                                    FORMOutput.WarningLevel = 3
                                    If MessageHead = 0 Then
                                        With FORMOutput
                                            CommonControls.AddBlankLineIfNeeded(.LST_GeneralWarnings)
                                        End With
                                        MessageHead = -1
                                        lbox.Items.Add("***" + LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") + "*** " + LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Temperature is below the saturation line for the following") + ":")
                                    End If
                                    PipeNumber = CStr(PipeObj(EndI).Number)
                                    warningmsg = vbTab + LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe") + " " + PipeNumber
                                    Select Case EndA
                                        Case 1
                                            warningmsg = warningmsg + " " + CommonStrings.ToLowerAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Inlet")) + ","
                                        Case 2
                                            warningmsg = warningmsg + " " + CommonStrings.ToLowerAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Outlet")) + ","
                                    End Select
                                    ' Each line gives the pipe number, the end, and the fluid's
                                    ' alias.
                                    warningmsg = warningmsg + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Fluid") + ",  " + GetFluidAlias(PureFluidNames(Fluid)) + ", "
                                    ' The temperatures are converted from internal units to the
                                    ' preferred static-temperature units, and the partial pressure
                                    ' to the preferred partial-pressure units.
                                    DisplayUnits = COMPDATA.ParameterData.PreferredUnits(ParameterDisplayEnum.paramdisplayStaticTemperature)

                                    warningmsg = warningmsg + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Actual Temperature") + " = " +
                                                 CStr(UNITS.ConvertTemperature(CSng(Temperature), "", DisplayUnits)) + " " + DisplayUnits + ", "
                                    warningmsg = warningmsg + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Saturated Temperature") + " = " +
                                                 CStr(UNITS.ConvertTemperature(SaturationTemperature, "", DisplayUnits)) + " " + DisplayUnits + ", "

                                    DisplayUnits = COMPDATA.ParameterData.PreferredUnits(ParameterDisplayEnum.paramdisplayPartialPressure)

                                    warningmsg = warningmsg + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Partial Pressure") + " = " +
                                             CStr(UNITS.ConvertPressure(CSng(PartialPressure), "", DisplayUnits, -1)) + " " + DisplayUnits

                                    lbox.Items.Add(warningmsg)

                                End If

                            End If
                        Next Fluid

                    Else
                        ' Fluid index 0 asks for one saturation temperature for the whole mixture,
                        ' and the returned partial pressure is not reported in this branch.
                        SaturationTemperature = GetSaturationTemperature(EndI, 0, EndA, PartialPressure)

                        GetPandTStatic(EndI, PipeObj(EndI).OutputPressureStag(EndA), PipeObj(EndI).OutputTemperatureStag(EndA), PipeObj(EndI).OutputMachNumber(EndA), PipeObj(EndI).OutputGamma(EndA), PipeObj(EndI).OutputRg(EndA), PressureStatic, Temperature, -1) 'static temperature

                        ' This branch also requires the saturation temperature to exceed the value
                        ' from GetSpecialOutputFlags(4, True). A saturation temperature at or
                        ' below that value therefore raises no warning, even when the static
                        ' temperature is lower.
                        msgwarning = Temperature < SaturationTemperature And SaturationTemperature > GetSpecialOutputFlags(4, True)
                        If msgwarning Then
                            FORMOutput.WarningLevel = 3
                            If MessageHead = 0 Then
                                With FORMOutput
                                    CommonControls.AddBlankLineIfNeeded(.LST_GeneralWarnings)
                                End With
                                MessageHead = -1
                                lbox.Items.Add("***" + LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") + "*** " + LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Temperature is below the saturation line for the following") + ":")
                            End If
                            PipeNumber = CStr(PipeObj(EndI).Number)
                            warningmsg = vbTab + LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe") + " " + PipeNumber
                            Select Case EndA
                                Case 1
                                    warningmsg = warningmsg + " " + CommonStrings.ToLowerAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Inlet")) + ","
                                Case 2
                                    warningmsg = warningmsg + " " + CommonStrings.ToLowerAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Outlet")) + ","
                            End Select

                            ' Same message layout as the per-fluid branch, but with no fluid name
                            ' and no partial pressure.
                            DisplayUnits = COMPDATA.ParameterData.PreferredUnits(ParameterDisplayEnum.paramdisplayStaticTemperature)

                            warningmsg = warningmsg + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Actual Temperature") + " = " +
                                         CStr(UNITS.ConvertTemperature(CSng(Temperature), "", DisplayUnits)) + " " + DisplayUnits + ", "
                            warningmsg = warningmsg + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Saturated Temperature") + " = " +
                                         CStr(UNITS.ConvertTemperature(SaturationTemperature, "", DisplayUnits)) + " " + DisplayUnits

                            lbox.Items.Add(warningmsg)
                        End If
                    End If

                Next EndA

            End If
        Next PipeIndex
        ' Clears only the local reference; the added warnings remain in
        ' FORMOutput.LST_GeneralWarnings.
        lbox = Nothing

    End Sub


End Module
