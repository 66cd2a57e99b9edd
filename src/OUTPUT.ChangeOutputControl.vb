' Rewrites or only audits the display units of every output parameter in the program's output
' tables, driven by the unit families ticked on a units form. ChangeOutputControl loads preferred
' units into an ApplyUnitsForm and either shows it modally or marks it accepted. On acceptance it
' walks the display-order lists of Pipe, PipeHT, PipeInternal, Jct, PumpSum, ValveSum, HexSum,
' TankSum, PipeOpt and CostReport, applying one per-slot rule. Change mode writes
' ParameterData.PreferredUnits into OutputData, while check mode writes nothing and grades the
' slots through the ByRef CheckResult. Option Compare Text makes = between strings in this module
' case-insensitive, and Option Strict Off permits implicit narrowing and late binding.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.runtime.InteropServices
Imports C1.Win.C1FlexGrid

Partial Module OUTPUT

#Region "Output Units"


#Region "Custom Units Dialog"

       ''' <summary>
       ''' Opens the Change Output Units Dialog So a User Can Change the Output Units Used Across the Whole Program
       ''' </summary>
       ''' <param name="ShowUnitConfirm">Optional, false will programmatically change the output units if true an actual DIALOG will appear</param>
       ''' <param name="TryToKeepCurrentUnits">Optional, keeps the current units if ShowUnitConfirm is false.</param>
       Friend Function ChangeOutputControl(Optional ByVal ShowUnitConfirm As Boolean = True, Optional ByVal TryToKeepCurrentUnits As Boolean = False, Optional ByVal CheckUnitsOnly As Boolean = False, Optional ByVal UnitSystemToCheck As Integer = 0, Optional ByVal CheckMetric As Boolean = False, Optional ByRef CheckResult As Integer = 0) As Boolean
           ' The return value stays True unless the form was cancelled or an exception escaped the
           ' loops. It never reflects CheckResult, so a check-only call that finds unavailable
           ' units still returns True.
           Dim bWasOK As Boolean = True
           ' CheckResult is ByRef and reset here, so no leftover caller value survives, and it
           ' stays 0 after a cancel because no loop runs. Its scale is 0 when every graded slot
           ' matches the default, 1 when some differ but are available, and 2 when any is
           ' unavailable.
           CheckResult = 0
           ' A new form is built on each call. Its LST_Units tick state is read even when the form
           ' is never shown, and it decides which unit families change mode rewrites.
           Dim frmModifyUnits As New ApplyUnitsForm
           ' a is the 1-based display position within a category, and i is the parameter ID stored
           ' at that position, which indexes that category's parameter table.
           Dim i As Integer, a As Integer
           ' POP is reassigned for every slot to the parameter definition; only its UsesUnits and
           ' UnitType are read.
           Dim POP As COutputParam

           'Show the units selection form
           frmModifyUnits.LoadPreferredUnits()
           ' With ShowUnitConfirm True, ShowDialog blocks here until the user closes the form, and
           ' the form's own DialogResult then decides the cancel test below.
           If ShowUnitConfirm = True Then
               frmModifyUnits.ShowDialog()
           Else
               'If UNITSUSED was not set previoulsy use System Units
               frmModifyUnits.DialogResult = System.Windows.Forms.DialogResult.OK
           End If
           'User clicked on the Cancel Button in the Units Form
           If CommonControls.FormWasCancelled(frmModifyUnits) = True Then
               ' Cancelling skips every loop and the time format step, so OutputData is left
               ' exactly as it was and the caller gets False.
               bWasOK = False
           Else
               ' Each category loop runs in turn inside this one Try, so CheckResult accumulates
               ' across all of them rather than per category.
               Try
                   'Set units
                   'Pipe output parameters
                   For a = 1 To OutputData.NumPipeParamsUsed
                       ' Every category loop below repeats this pipe pattern; only the
                       ' display-order array, its used count and the parameter table differ, so
                       ' any change to the rule must be made in each loop.
                       i = OutputData.DisplayOrderPipe(a).ParamID
                       ' A ParamID of 0 or less marks an empty slot, which is skipped in both
                       ' modes and never indexes the parameter table.
                       If i > 0 Then
                           ' The table is indexed by parameter ID rather than display position, so
                           ' reordering columns does not change which definition is read.
                           POP = PipeOutputParams(i)
                           ' Slots whose parameter has UsesUnits False keep their
                           ' OutputDisplayUnits and never affect CheckResult.
                           If POP.UsesUnits = True Then
                               ' In check mode this loop never consults the form ticks; it grades
                               ' against the defaults for UnitSystemToCheck, with CheckMetric
                               ' selecting the metric variant.
                               If CheckUnitsOnly Then
                                   If OutputData.DisplayOrderPipe(a).OutputDisplayUnits = UNITS.GetDefaultUnits(POP.UnitType, UnitSystemToCheck, CheckMetric) Then
                                       ' A slot already on the default contributes nothing, and
                                       ' Continue For moves to the next position of this loop
                                       ' only.
                                       Continue For
                                   Else
                                       ' IsUnitsCurrentlyAvaiable separates a custom but usable
                                       ' unit, graded 1, from one that is no longer offered,
                                       ' graded 2.
                                       If UNITS.IsUnitsCurrentlyAvaiable(POP.UnitType, OutputData.DisplayOrderPipe(a).OutputDisplayUnits) Then
                                           ' Testing for 0 keeps a later usable slot from lowering
                                           ' an earlier 2 back to 1. For example, slots that are
                                           ' default, custom available, unavailable, then custom
                                           ' available leave CheckResult at 0, 1, 2 and 2.
                                           If CheckResult = 0 Then
                                               CheckResult = 1
                                           End If
                                       Else
                                           ' Unavailability is the worst grade, so it is set
                                           ' unconditionally and later slots cannot lower it.
                                           CheckResult = 2
                                       End If
                                   End If
                               Else
                                   ' Change mode acts only on families ticked in the form list,
                                   ' keyed by UnitType; an unticked family keeps its current unit,
                                   ' even an unavailable one.
                                   If frmModifyUnits.LST_Units.AFTListItemDataIsChecked(POP.UnitType) Then
                                       ' The keep rule applies whether or not the dialog was
                                       ' shown. It still compares against the UnitSystemToCheck
                                       ' and CheckMetric defaults, which are 0 and False unless
                                       ' the caller passes them.
                                       If TryToKeepCurrentUnits Then
                                           ' A slot sitting on the default is treated as not
                                           ' customised and follows the new preferred unit.
                                           If OutputData.DisplayOrderPipe(a).OutputDisplayUnits = UNITS.GetDefaultUnits(POP.UnitType, UnitSystemToCheck, CheckMetric) Then
                                               ' PreferredUnits is indexed by the same UnitType
                                               ' that keys the form list, so the tick test and the
                                               ' replacement value refer to one family.
                                               OutputData.DisplayOrderPipe(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                           Else
                                               ' A custom unit that is still available is kept, and
                                               ' the empty Then branch means nothing is written for
                                               ' it.
                                               If UNITS.IsUnitsCurrentlyAvaiable(POP.UnitType, OutputData.DisplayOrderPipe(a).OutputDisplayUnits) = True Then
                                               Else
                                                   ' Here the slot differs from the default and is
                                                   ' unavailable, so it falls back to the preferred
                                                   ' unit. Of the three keep-mode cases, only the
                                                   ' custom, available unit survives.
                                                   OutputData.DisplayOrderPipe(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                               End If
                                           End If
                                       Else
                                           ' Without TryToKeepCurrentUnits every ticked slot is
                                           ' overwritten with the preferred unit, including custom
                                           ' choices that are still valid.
                                           OutputData.DisplayOrderPipe(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                       End If
                                   End If
                               End If
                           End If
                       End If
                   Next

                   'PipeHT output parameters
                   For a = 1 To OutputData.NumPipeHTParamsUsed
                       ' PipeHT slots go through the same rule against PipeHTOutputParams, bounded
                       ' by NumPipeHTParamsUsed rather than the array length.
                       i = OutputData.DisplayOrderPipeHT(a).ParamID
                       If i > 0 Then
                           POP = PipeHTOutputParams(i)
                           If POP.UsesUnits = True Then
                               If CheckUnitsOnly Then
                                   If OutputData.DisplayOrderPipeHT(a).OutputDisplayUnits = UNITS.GetDefaultUnits(POP.UnitType, UnitSystemToCheck, CheckMetric) Then
                                       Continue For
                                   Else
                                       If UNITS.IsUnitsCurrentlyAvaiable(POP.UnitType, OutputData.DisplayOrderPipeHT(a).OutputDisplayUnits) Then
                                           If CheckResult = 0 Then
                                               CheckResult = 1
                                           End If
                                       Else
                                           ' A grade of 2 from any earlier category survives this
                                           ' assignment, and a 2 set here cannot be lowered by
                                           ' later loops.
                                           CheckResult = 2
                                       End If
                                   End If
                               Else
                                   ' Ticks are looked up by UnitType, so one tick changes the
                                   ' matching slots in every category at once.
                                   If frmModifyUnits.LST_Units.AFTListItemDataIsChecked(POP.UnitType) Then
                                       If TryToKeepCurrentUnits Then
                                           If OutputData.DisplayOrderPipeHT(a).OutputDisplayUnits = UNITS.GetDefaultUnits(POP.UnitType, UnitSystemToCheck, CheckMetric) Then
                                               OutputData.DisplayOrderPipeHT(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                           Else
                                               If UNITS.IsUnitsCurrentlyAvaiable(POP.UnitType, OutputData.DisplayOrderPipeHT(a).OutputDisplayUnits) = True Then
                                               Else
                                                   ' The fallback uses the same PreferredUnits entry as
                                                   ' the other categories, keeping equal unit types
                                                   ' consistent across tables.
                                                   OutputData.DisplayOrderPipeHT(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                               End If
                                           End If
                                       Else
                                           OutputData.DisplayOrderPipeHT(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                       End If
                                   End If
                               End If
                           End If
                       End If
                   Next

                   'Pipe Internal output parameters
                   For a = 1 To OutputData.NumPipeInternalParamsUsed
                       ' PipeInternal slots follow the identical rule against PipeInternalParams,
                       ' with positions 1 to NumPipeInternalParamsUsed.
                       i = OutputData.DisplayOrderPipeInternal(a).ParamID
                       If i > 0 Then
                           POP = PipeInternalParams(i)
                           If POP.UsesUnits = True Then
                               If CheckUnitsOnly Then
                                   If OutputData.DisplayOrderPipeInternal(a).OutputDisplayUnits = UNITS.GetDefaultUnits(POP.UnitType, UnitSystemToCheck, CheckMetric) Then
                                       Continue For
                                   Else
                                       If UNITS.IsUnitsCurrentlyAvaiable(POP.UnitType, OutputData.DisplayOrderPipeInternal(a).OutputDisplayUnits) Then
                                           If CheckResult = 0 Then
                                               CheckResult = 1
                                           End If
                                       Else
                                           CheckResult = 2
                                       End If
                                   End If
                               Else
                                   If frmModifyUnits.LST_Units.AFTListItemDataIsChecked(POP.UnitType) Then
                                       If TryToKeepCurrentUnits Then
                                           If OutputData.DisplayOrderPipeInternal(a).OutputDisplayUnits = UNITS.GetDefaultUnits(POP.UnitType, UnitSystemToCheck, CheckMetric) Then
                                               OutputData.DisplayOrderPipeInternal(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                           Else
                                               If UNITS.IsUnitsCurrentlyAvaiable(POP.UnitType, OutputData.DisplayOrderPipeInternal(a).OutputDisplayUnits) = True Then
                                               Else
                                                   ' A custom unit that is no longer available is
                                                   ' replaced here, exactly as in the pipe loop.
                                                   OutputData.DisplayOrderPipeInternal(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                               End If
                                           End If
                                       Else
                                           OutputData.DisplayOrderPipeInternal(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                       End If
                                   End If
                               End If
                           End If
                       End If
                   Next

                   'Junction output parameters
                   For a = 1 To OutputData.NumJctParamsUsed
                       ' Jct slots use JctOutputParams. A used count of 0 skips the loop entirely
                       ' and leaves CheckResult unchanged.
                       i = OutputData.DisplayOrderJct(a).ParamID
                       If i > 0 Then
                           POP = JctOutputParams(i)
                           If POP.UsesUnits = True Then
                               If CheckUnitsOnly Then
                                   If OutputData.DisplayOrderJct(a).OutputDisplayUnits = UNITS.GetDefaultUnits(POP.UnitType, UnitSystemToCheck, CheckMetric) Then
                                       Continue For
                                   Else
                                       If UNITS.IsUnitsCurrentlyAvaiable(POP.UnitType, OutputData.DisplayOrderJct(a).OutputDisplayUnits) Then
                                           If CheckResult = 0 Then
                                               CheckResult = 1
                                           End If
                                       Else
                                           ' An unavailable junction unit is graded 2, the same as
                                           ' an unavailable pipe unit.
                                           CheckResult = 2
                                       End If
                                   End If
                               Else
                                   If frmModifyUnits.LST_Units.AFTListItemDataIsChecked(POP.UnitType) Then
                                       If TryToKeepCurrentUnits Then
                                           If OutputData.DisplayOrderJct(a).OutputDisplayUnits = UNITS.GetDefaultUnits(POP.UnitType, UnitSystemToCheck, CheckMetric) Then
                                               OutputData.DisplayOrderJct(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                           Else
                                               If UNITS.IsUnitsCurrentlyAvaiable(POP.UnitType, OutputData.DisplayOrderJct(a).OutputDisplayUnits) = True Then
                                               Else
                                                   OutputData.DisplayOrderJct(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                               End If
                                           End If
                                       Else
                                           OutputData.DisplayOrderJct(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                       End If
                                   End If
                               End If
                           End If
                       End If
                   Next

                   'Pump Summary output parameters
                   For a = 1 To OutputData.NumPumpSumParamsUsed
                       ' PumpSum slots use PumpSumOutputParams and the same check and change
                       ' branches.
                       i = OutputData.DisplayOrderPumpSum(a).ParamID
                       If i > 0 Then
                           POP = PumpSumOutputParams(i)
                           If POP.UsesUnits = True Then
                               If CheckUnitsOnly Then
                                   If OutputData.DisplayOrderPumpSum(a).OutputDisplayUnits = UNITS.GetDefaultUnits(POP.UnitType, UnitSystemToCheck, CheckMetric) Then
                                       Continue For
                                   Else
                                       If UNITS.IsUnitsCurrentlyAvaiable(POP.UnitType, OutputData.DisplayOrderPumpSum(a).OutputDisplayUnits) Then
                                           If CheckResult = 0 Then
                                               CheckResult = 1
                                           End If
                                       Else
                                           CheckResult = 2
                                       End If
                                   End If
                               Else
                                   ' Unticked families in this table are left alone in change
                                   ' mode, just as in every other table except PipeOpt, which is
                                   ' handled separately.
                                   If frmModifyUnits.LST_Units.AFTListItemDataIsChecked(POP.UnitType) Then
                                       If TryToKeepCurrentUnits Then
                                           If OutputData.DisplayOrderPumpSum(a).OutputDisplayUnits = UNITS.GetDefaultUnits(POP.UnitType, UnitSystemToCheck, CheckMetric) Then
                                               OutputData.DisplayOrderPumpSum(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                           Else
                                               If UNITS.IsUnitsCurrentlyAvaiable(POP.UnitType, OutputData.DisplayOrderPumpSum(a).OutputDisplayUnits) = True Then
                                               Else
                                                   OutputData.DisplayOrderPumpSum(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                               End If
                                           End If
                                       Else
                                           OutputData.DisplayOrderPumpSum(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                       End If
                                   End If
                               End If
                           End If
                       End If
                   Next

                   'Valve Summary output parameters
                   For a = 1 To OutputData.NumValveSumParamsUsed
                       ' ValveSum slots use ValveSumOutputParams with the same rule.
                       i = OutputData.DisplayOrderValveSum(a).ParamID
                       If i > 0 Then
                           POP = ValveSumOutputParams(i)
                           If POP.UsesUnits = True Then
                               If CheckUnitsOnly Then
                                   If OutputData.DisplayOrderValveSum(a).OutputDisplayUnits = UNITS.GetDefaultUnits(POP.UnitType, UnitSystemToCheck, CheckMetric) Then
                                       Continue For
                                   Else
                                       If UNITS.IsUnitsCurrentlyAvaiable(POP.UnitType, OutputData.DisplayOrderValveSum(a).OutputDisplayUnits) Then
                                           If CheckResult = 0 Then
                                               CheckResult = 1
                                           End If
                                       Else
                                           CheckResult = 2
                                       End If
                                   End If
                               Else
                                   If frmModifyUnits.LST_Units.AFTListItemDataIsChecked(POP.UnitType) Then
                                       If TryToKeepCurrentUnits Then
                                           If OutputData.DisplayOrderValveSum(a).OutputDisplayUnits = UNITS.GetDefaultUnits(POP.UnitType, UnitSystemToCheck, CheckMetric) Then
                                               OutputData.DisplayOrderValveSum(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                           Else
                                               If UNITS.IsUnitsCurrentlyAvaiable(POP.UnitType, OutputData.DisplayOrderValveSum(a).OutputDisplayUnits) = True Then
                                               Else
                                                   OutputData.DisplayOrderValveSum(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                               End If
                                           End If
                                       Else
                                           ' Without the keep flag, this overwrite discards any
                                           ' custom unit chosen for the valve column.
                                           OutputData.DisplayOrderValveSum(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                       End If
                                   End If
                               End If
                           End If
                       End If
                   Next

                   'Heat Exchanger Summary output parameters
                   For a = 1 To OutputData.NumHexSumParamsUsed
                       ' HexSum slots use HexSumOutputParams with the same rule.
                       i = OutputData.DisplayOrderHexSum(a).ParamID
                       If i > 0 Then
                           POP = HexSumOutputParams(i)
                           If POP.UsesUnits = True Then
                               If CheckUnitsOnly Then
                                   If OutputData.DisplayOrderHexSum(a).OutputDisplayUnits = UNITS.GetDefaultUnits(POP.UnitType, UnitSystemToCheck, CheckMetric) Then
                                       Continue For
                                   Else
                                       If UNITS.IsUnitsCurrentlyAvaiable(POP.UnitType, OutputData.DisplayOrderHexSum(a).OutputDisplayUnits) Then
                                           If CheckResult = 0 Then
                                               CheckResult = 1
                                           End If
                                       Else
                                           CheckResult = 2
                                       End If
                                   End If
                               Else
                                   If frmModifyUnits.LST_Units.AFTListItemDataIsChecked(POP.UnitType) Then
                                       If TryToKeepCurrentUnits Then
                                           ' The default comparison uses the caller's system
                                           ' arguments, not the form, so the same call keeps or
                                           ' replaces consistently across tables.
                                           If OutputData.DisplayOrderHexSum(a).OutputDisplayUnits = UNITS.GetDefaultUnits(POP.UnitType, UnitSystemToCheck, CheckMetric) Then
                                               OutputData.DisplayOrderHexSum(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                           Else
                                               If UNITS.IsUnitsCurrentlyAvaiable(POP.UnitType, OutputData.DisplayOrderHexSum(a).OutputDisplayUnits) = True Then
                                               Else
                                                   OutputData.DisplayOrderHexSum(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                               End If
                                           End If
                                       Else
                                           OutputData.DisplayOrderHexSum(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                       End If
                                   End If
                               End If
                           End If
                       End If
                   Next

                   'Tank Summary output parameters
                   For a = 1 To OutputData.NumTankSumParamsUsed
                       ' TankSum slots use TankSumOutputParams with the same rule.
                       i = OutputData.DisplayOrderTankSum(a).ParamID
                       If i > 0 Then
                           POP = TankSumOutputParams(i)
                           If POP.UsesUnits = True Then
                               If CheckUnitsOnly Then
                                   If OutputData.DisplayOrderTankSum(a).OutputDisplayUnits = UNITS.GetDefaultUnits(POP.UnitType, UnitSystemToCheck, CheckMetric) Then
                                       Continue For
                                   Else
                                       If UNITS.IsUnitsCurrentlyAvaiable(POP.UnitType, OutputData.DisplayOrderTankSum(a).OutputDisplayUnits) Then
                                           If CheckResult = 0 Then
                                               CheckResult = 1
                                           End If
                                       Else
                                           CheckResult = 2
                                       End If
                                   End If
                               Else
                                   If frmModifyUnits.LST_Units.AFTListItemDataIsChecked(POP.UnitType) Then
                                       If TryToKeepCurrentUnits Then
                                           If OutputData.DisplayOrderTankSum(a).OutputDisplayUnits = UNITS.GetDefaultUnits(POP.UnitType, UnitSystemToCheck, CheckMetric) Then
                                               OutputData.DisplayOrderTankSum(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                           Else
                                               If UNITS.IsUnitsCurrentlyAvaiable(POP.UnitType, OutputData.DisplayOrderTankSum(a).OutputDisplayUnits) = True Then
                                               Else
                                                   ' This is the last fallback before the
                                                   ' sizing-dependent table.
                                                   OutputData.DisplayOrderTankSum(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                               End If
                                           End If
                                       Else
                                           OutputData.DisplayOrderTankSum(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                       End If
                                   End If
                               End If
                           End If
                       End If
                   Next

                   'Only update if at least 1 automated sizing option is used
                   If GlobalMod.IsAutomatedSizingUsedAny Then
                       'Pipe Optimization output parameters
                       For a = 1 To OutputData.NumPipeOptParamsUsed
                           ' The PipeOpt loop runs only when IsAutomatedSizingUsedAny is True.
                           ' Otherwise these slots are neither rewritten nor graded, so they
                           ' cannot raise CheckResult.
                           i = OutputData.DisplayOrderPipeOpt(a).ParamID
                           If i > 0 Then
                               POP = PipeOptOutputParams(i)
                               If POP.UsesUnits = True Then
                                   ' Unlike the other loops, the tick test here comes before the
                                   ' mode split. In check mode an unticked family in these slots
                                   ' is therefore skipped and does not count toward CheckResult.
                                   If frmModifyUnits.LST_Units.AFTListItemDataIsChecked(POP.UnitType) Then
                                       If CheckUnitsOnly Then
                                           If OutputData.DisplayOrderPipeOpt(a).OutputDisplayUnits = UNITS.GetDefaultUnits(POP.UnitType, UnitSystemToCheck, CheckMetric) Then
                                               ' Continue For skips to the next PipeOpt position,
                                               ' the innermost For, not out of the sizing block.
                                               Continue For
                                           Else
                                               If UNITS.IsUnitsCurrentlyAvaiable(POP.UnitType, OutputData.DisplayOrderPipeOpt(a).OutputDisplayUnits) Then
                                                   If CheckResult = 0 Then
                                                       CheckResult = 1
                                                   End If
                                               Else
                                                   CheckResult = 2
                                               End If
                                           End If
                                       ElseIf TryToKeepCurrentUnits Then
                                           If OutputData.DisplayOrderPipeOpt(a).OutputDisplayUnits = UNITS.GetDefaultUnits(POP.UnitType, UnitSystemToCheck, CheckMetric) Then
                                               OutputData.DisplayOrderPipeOpt(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                           Else
                                               If UNITS.IsUnitsCurrentlyAvaiable(POP.UnitType, OutputData.DisplayOrderPipeOpt(a).OutputDisplayUnits) = True Then
                                               Else
                                                   OutputData.DisplayOrderPipeOpt(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                               End If
                                           End If
                                       Else
                                           ' This ElseIf chain folds the keep and overwrite
                                           ' branches under the same tick test, so the change-mode
                                           ' outcome matches the other loops.
                                           OutputData.DisplayOrderPipeOpt(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                       End If
                                   End If
                               End If
                           End If
                       Next
                   End If

                   'Cost Report output parameters
                   For a = 1 To OutputData.NumCostReportParamsUsed
                       ' CostReport slots are processed whether or not automated sizing is used,
                       ' with the tick test inside change mode as in the other loops.
                       i = OutputData.DisplayOrderCostReport(a).ParamID
                       If i > 0 Then
                           POP = CostReportOutputParams(i)
                           If POP.UsesUnits = True Then
                               If CheckUnitsOnly Then
                                   If OutputData.DisplayOrderCostReport(a).OutputDisplayUnits = UNITS.GetDefaultUnits(POP.UnitType, UnitSystemToCheck, CheckMetric) Then
                                       Continue For
                                   Else
                                       If UNITS.IsUnitsCurrentlyAvaiable(POP.UnitType, OutputData.DisplayOrderCostReport(a).OutputDisplayUnits) Then
                                           If CheckResult = 0 Then
                                               CheckResult = 1
                                           End If
                                       Else
                                           CheckResult = 2
                                       End If
                                   End If
                               Else
                                   If frmModifyUnits.LST_Units.AFTListItemDataIsChecked(POP.UnitType) Then
                                       If TryToKeepCurrentUnits Then
                                           If OutputData.DisplayOrderCostReport(a).OutputDisplayUnits = UNITS.GetDefaultUnits(POP.UnitType, UnitSystemToCheck, CheckMetric) Then
                                               OutputData.DisplayOrderCostReport(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                           Else
                                               If UNITS.IsUnitsCurrentlyAvaiable(POP.UnitType, OutputData.DisplayOrderCostReport(a).OutputDisplayUnits) = True Then
                                               Else
                                                   OutputData.DisplayOrderCostReport(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                               End If
                                           End If
                                       Else
                                           ' Cost report units are overwritten like any other
                                           ' ticked family, so currency-like or cost units follow
                                           ' PreferredUnits for their UnitType.
                                           OutputData.DisplayOrderCostReport(a).OutputDisplayUnits = ParameterData.PreferredUnits(POP.UnitType)
                                       End If
                                   End If
                               End If
                           End If
                       End If
                   Next

                   ' Only a change call with the time family (PreferredUnits entry 24) ticked
                   ' moves the time format to the preferred time unit; a check-only call and an
                   ' unticked time family leave it as it is.
                   If Not CheckUnitsOnly AndAlso frmModifyUnits.LST_Units.AFTListItemDataIsChecked(24) Then
                       ' The time format is set after every slot loop, so an exception in any loop
                       ' leaves TimeFormat unchanged.
                       OutputData.TimeFormat = ParameterData.PreferredUnits(24)
                   End If

               Catch ex As Exception
                   ' The exception is swallowed and only the False result reports it. Slots
                   ' rewritten before the failure stay rewritten, because nothing is rolled back.
                   bWasOK = False
               End Try
           End If

           'Return
           Return bWasOK
       End Function
#End Region

#End Region


   End Module
