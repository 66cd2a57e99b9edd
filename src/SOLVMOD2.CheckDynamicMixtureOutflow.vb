' Warns when a junction's required flow, given in standard or normal flow units, does not match
' the mass flow solved in its pipe once gas mixtures change along the flow path. It also tests
' whether the fluids arriving at a junction have differing concentrations, and finds the lowest
' flow group among a junction's legs. The warning check reads the solved pipe flows and
' concentrations, so it only makes sense after a solution exists. It writes critical warnings to
' FORMOutput.LST_GeneralWarnings and raises FORMOutput.WarningLevel.
Imports System.Math
Imports DevExpress.Office.Utils
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils.Drawing.Helpers
Imports DevExpress.XtraEditors.Filtering.Templates
Imports EGIS.ShapeFileLib
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32
Imports Northwoods.Go
Imports Region = MatLibArrow8V.Region

Partial Module SOLVMOD2

#Region " Check flags for dynamic mixture requirements - Dynamic Concentration"

    ''' <summary>
    ''' Runs only for database sources 2 or 6, with more than one project fluid and concentration
    ''' balance on. Each junction is compared against the first pipe in its PipeIndex list, and
    ''' junctions with a nonzero SpecialCondition are skipped.
    ''' </summary>
    Friend Sub CheckDynamicMixtureOutflow()

        'Make sure we are using Dynamic Gas Mixtures
        If NOT (SystemData.DatabaseSource = 2 OrElse SystemData.DatabaseSource = 6) OrElse SystemData.NumberOfProjectFluids <= 1 OrElse SolutionData.ConcentrationBalance = False Then Exit Sub

        Dim LowCaseUnits0 As Single
        Dim LowCaseUnits As String
        Dim LowCaseRequired As Single
        Dim LowCaseValue As Single
        ' Only the blank separator line is limited to once; every mismatching junction still adds
        ' its own warning line.
        Dim WarningPrinted As Integer = 0    'Prints warning only once for solution
        Dim JctIndex As Integer
        With FORMOutput.LST_GeneralWarnings
            ' Junctions are visited in row order, mapped to object indexes through
            ' JctIndexFromRow.
            For EachJctRow As Integer = 1 To MaxJctIndex
                JctIndex = JctIndexFromRow(EachJctRow)
                Select Case JctObj(JctIndex).JctType

                    Case CJctCommon.JctTypeEnum.jncJunction
                        LowCaseUnits = JctObj(JctIndex).JFlowKnown.FlowUnits
                        ' Plain junctions are checked only when their known-flow Position is 1 and
                        ' the flow units are standard or normal.
                        If (JctObj(JctIndex).JFlowKnown.Position = 1) And IsStdNormFlow(LowCaseUnits) And JctObj(JctIndex).SpecialCondition = 0 Then
                            Dim PipeIndex As Integer = JctObj(JctIndex).PipeIndex(1)
                            LowCaseUnits0 = PipeObj(PipeIndex).OutputFlowPipe
                            ' Sets concentrations from this pipe before Convert_To_lbm_s on the
                            ' next line, so the conversion is made while this pipe's
                            ' concentrations are the ones set.
                            AFTSetConcentrations(NumberOfPureFluids, PipeIndex, objtypesEnum.objtypePipe, SolutionData.ConcentrationBalance)
                            ' The required flow is the unit factor times the entered value, giving
                            ' lbm/s to compare with the pipe's solved OutputFlowPipe.
                            LowCaseRequired = UNITS.Convert_To_lbm_s(LowCaseUnits) * JctObj(JctIndex).JFlowKnown.Flow
                            ' A warning is raised only when the solved and required mass flows
                            ' fail NearRealNumbers with the 0.99999 argument.
                            If NOT NearRealNumbers(LowCaseUnits0, LowCaseRequired, 0.99999) Then
                                FORMOutput.WarningLevel = 3
                                If WarningPrinted = 0 Then AddBlankLineIfNeeded(FORMOutput.LST_GeneralWarnings) : WarningPrinted = -1
                                .Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING", "", "", "", "") _
                                & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Junction xxxx uses normal or standard flow units like yyyy in a flow path with dynamic gas mixing. Flows cannot be calculated accurately unless GSC module is used.", JctObj(JctIndex).NumberAndName(False, 1, True), LowCaseUnits, "", ""))
                            End If
                        End If

                    ' Pumps take their flow from the design point for manufacturer curves, or from
                    ' the control setpoint when a flow control pump is actually controlling.
                    Case CJctCommon.JctTypeEnum.jncPump
                        'Check for pump design flow or control flow in units of standard or normal flow
                        If JctObj(JctIndex).JPump.PumpType = CJctPump.PumpTypeEnum.pumpManufacturerCurves Then
                            LowCaseUnits = JctObj(JctIndex).JPump.DesignFlowHeadUnits
                            LowCaseValue = JctObj(JctIndex).JPump.DesignFlowHead

                        ElseIf JctObj(JctIndex).JPump.IsControlFlowPump And JctObj(JctIndex).JPump.IsPumpControlling Then
                            LowCaseUnits = JctObj(JctIndex).JPump.ControlUnits
                            LowCaseValue = JctObj(JctIndex).JPump.ControlValue

                        Else
                            ' Units are cleared because LowCaseUnits carries over from the
                            ' previous junction; otherwise a stale unit would be tested against
                            ' this pump.
                            LowCaseUnits = ""
                        End If

                        ' Unlike plain junctions, pumps have no Position condition here.
                        If IsStdNormFlow(LowCaseUnits) And JctObj(JctIndex).SpecialCondition = 0 Then
                            Dim PipeIndex As Integer = JctObj(JctIndex).PipeIndex(1)
                            LowCaseUnits0 = PipeObj(PipeIndex).OutputFlowPipe
                            AFTSetConcentrations(NumberOfPureFluids, PipeIndex, objtypesEnum.objtypePipe, SolutionData.ConcentrationBalance)
                            LowCaseRequired = UNITS.Convert_To_lbm_s(LowCaseUnits) * LowCaseValue
                            If NOT NearRealNumbers(LowCaseUnits0, LowCaseRequired, 0.99999) Then
                                FORMOutput.WarningLevel = 3
                                If WarningPrinted = 0 Then AddBlankLineIfNeeded(FORMOutput.LST_GeneralWarnings) : WarningPrinted = -1
                                .Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING", "", "", "", "") _
                                & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Junction xxxx uses normal or standard flow units like yyyy in a flow path with dynamic gas mixing. Flows cannot be calculated accurately unless GSC module is used.", JctObj(JctIndex).NumberAndName(False, 1, True), LowCaseUnits, "", ""))
                            End If
                        End If

                    Case CJctCommon.JctTypeEnum.jncControlValve
                        'Check for Control Valves with Standard Flow Units
                        LowCaseUnits = JctObj(JctIndex).JControlValve.ControlUnits
                        ' Only flow control valves are checked; other valve types keep their units
                        ' but skip the test.
                        If (JctObj(JctIndex).JControlValve.ValveType = CJctControlValve.ValveTypeEnum.valvetypeControlFlow) And IsStdNormFlow(LowCaseUnits) And JctObj(JctIndex).SpecialCondition = 0 Then
                            Dim PipeIndex As Integer = JctObj(JctIndex).PipeIndex(1)

                            LowCaseUnits0 = PipeObj(PipeIndex).OutputFlowPipe
                            AFTSetConcentrations(NumberOfPureFluids, PipeIndex, objtypesEnum.objtypePipe, SolutionData.ConcentrationBalance)
                            LowCaseRequired = UNITS.Convert_To_lbm_s(LowCaseUnits) * JctObj(JctIndex).JControlValve.ControlValue
                            If NOT NearRealNumbers(LowCaseUnits0, LowCaseRequired, 0.99999) Then
                                FORMOutput.WarningLevel = 3
                                If WarningPrinted = 0 Then AddBlankLineIfNeeded(FORMOutput.LST_GeneralWarnings) : WarningPrinted = -1
                                .Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING", "", "", "", "") _
                                & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Junction xxxx uses normal or standard flow units like yyyy in a flow path with dynamic gas mixing. Flows cannot be calculated accurately unless GSC module is used.", JctObj(JctIndex).NumberAndName(False, 1, True), LowCaseUnits, "", ""))
                            End If
                        End If

                End Select
            Next
        End With
    End Sub

    ''' <summary>
    ''' Returns True as soon as any pure fluid's concentration differs between two inflows to the
    ''' junction, or between an inflow and a branch's external inflow. Always returns False when
    ''' concentration balance is off.
    ''' </summary>
    Private Function JctIsDynamicMixture(ByRef JctIndex As Integer) As Boolean
        Dim FirstConc As Double
        Dim Tolerance As Single = 0.00001
        Dim ConcDiff As Single
        Dim IsMixture As Boolean = False
        If SolutionData.ConcentrationBalance Then
            Dim LegIndex, EachLeg, EachFluid, PipeIndex As Integer
            With JctObj(JctIndex)
                For EachFluid = 1 To NumberOfPureFluids
                    FirstConc = -1
                    For EachLeg = 1 To .NumLegsAtJct
                        LegIndex = .LegsAtJct(EachLeg)
                        ' A leg counts as inflow when the sign of its signed entry matches the
                        ' sign of its solved flow; legs with LegType 8 or more are ignored.
                        If Sign(.LegsAtJctSigned(EachLeg)) = Sign(SolverLegObj(LegIndex).FlowLeg) And SolverLegObj(LegIndex).LegType < 8 Then
                            ' A positive signed entry means the leg ends at this junction, so its
                            ' last pipe is used; otherwise its first pipe is used.
                            If .LegsAtJctSigned(EachLeg) > 0 Then
                                PipeIndex = SolverLegObj(LegIndex).LastPipeIndex(False)
                            Else
                                PipeIndex = SolverLegObj(LegIndex).PipeIndex(1)
                            End If
                            ' FirstConc starts at -1 as a marker, so the first inflowing pipe's
                            ' concentration becomes the reference for this fluid.
                            If FirstConc < 0 Then
                                FirstConc = PipeObj(PipeIndex).OutputConc(EachFluid)
                            Else
                                ' The difference is relative to the later pipe's concentration,
                                ' and absolute when that is zero, so there is no division by zero.
                                ' Example: reference 0.5 against 0.50001 gives about 2e-5, above
                                ' the 1e-5 tolerance, so True.
                                If PipeObj(PipeIndex).OutputConc(EachFluid) > 0 Then
                                    ConcDiff = CSng(Abs((FirstConc - PipeObj(PipeIndex).OutputConc(EachFluid)) / PipeObj(PipeIndex).OutputConc(EachFluid)))
                                Else
                                    ConcDiff = CSng(Abs(FirstConc - PipeObj(PipeIndex).OutputConc(EachFluid)))
                                End If
                                If ConcDiff > Tolerance Then
                                    Return True
                                End If
                            End If
                        End If
                    Next

                    'Flow entering the junction from outside the network
                    If .JctType = CJctCommon.JctTypeEnum.jncBranch And JctObj(JctIndex).FlowJct > 0 Then
                        ' With no inflowing leg there is no reference, so the external flow is not
                        ' compared for this fluid.
                        If FirstConc < 0 Then Continue For
                        If Concentration_BranchInFlow(JctIndex, EachFluid) > 0 Then
                            ConcDiff = CSng(Abs((FirstConc - Concentration_BranchInFlow(JctIndex, EachFluid)) / Concentration_BranchInFlow(JctIndex, EachFluid)))
                        Else
                            ConcDiff = CSng(Abs(FirstConc - Concentration_BranchInFlow(JctIndex, EachFluid)))
                        End If
                        If ConcDiff > Tolerance Then
                            Return True
                        End If
                    End If
                Next
            End With
        End If
        ' Reached only when no fluid differed beyond the tolerance, so the result is False.
        Return IsMixture
    End Function

    ''' <summary>
    ''' Gives the lowest FlowGroup value among the legs that meet at the junction.
    ''' </summary>
    Friend Function JctMinFlowGroupType(ByRef JctIndex As Integer) As CLegObject.leggroupEnum
        Dim LegIndex As Integer
        Dim MinGroup As CLegObject.leggroupEnum
        Dim EachLeg As Integer
        With JctObj(JctIndex)
            If .NumLegsAtJct = 0 Then
                ' A junction with no legs of its own lies inside a leg, so that leg's group is
                ' returned.
                MinGroup = SolverLegObj(.JctInWhichLeg).FlowGroup
            Else
                ' Starting at leggroupOutflow caps the result: if every leg's group is at or above
                ' it, leggroupOutflow is returned.
                MinGroup = CLegObject.leggroupEnum.leggroupOutflow
                For EachLeg = 1 To .NumLegsAtJct
                    LegIndex = .LegsAtJct(EachLeg)
                    If SolverLegObj(LegIndex).FlowGroup < MinGroup Then
                        MinGroup = SolverLegObj(LegIndex).FlowGroup
                    End If
                Next
            End If
        End With
        JctMinFlowGroupType = MinGroup
    End Function

#End Region

End Module
