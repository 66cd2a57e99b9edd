' Holds the data for one control valve junction: the setpoint and control type, loss and
' open-percentage data, two transient tables, override settings, two events, opening and closing
' rate limits, and working values for the solver. CopyJctTypeDataFromGrid copies chosen groups of
' these fields from another junction's valve object, one group for each checked grid row. When a
' transient table's units clash, it writes error text to the parent junction through
' JctObj(ParentJctIndex). Rows are handled top to bottom, so some groups test values that an
' earlier row in the same pass may already have changed. FindConstraint looks a name up in the
' private constraint list.
Option Explicit On

Imports EGIS.ShapeFileLib
Imports DevExpress.XtraEditors
Imports System.Math
Imports DevExpress.XtraCharts
Imports DevExpress.XtraTreeList.Nodes
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CJctControlValve
    ' object to store all control valve type junction data

    Public ValveType As Integer

    Public ControlType As Integer

    Public Stagnation As Integer

    ''' <summary>
    ''' ControlValue and ControlUnits are copied as a group with ValveType, ControlType and
    ''' Stagnation. The transient copies check ControlUnits.
    ''' </summary>
    Public ControlValue As Single

    Public ControlUnits As String

    ''' <summary>
    ''' RemoteJct and RemoteJctInOut are always copied together as a pair.
    ''' </summary>
    Public RemoteJct As Integer

    Public RemoteJctInOut As Integer


    Public CurveFitType As Integer

    Public ClosedType As Integer


    Public AlwaysControl As Boolean

    Public UseDefaultFailureAction As Boolean

    Public FailureActionInlet As Integer

    Public FailureActionOutlet As Integer

    Public ValveState As Integer

    ''' <summary>
    ''' When LossType is lt_KVComputed or lt_CV and CvKvFromTable is nonzero, copying the
    ''' open-percentage data also resets FullOpenLoss from that table.
    ''' </summary>
    Public LossType As Integer

    ''' <summary>
    ''' Stored as an Integer but tested as a Boolean, so any nonzero value counts as true.
    ''' </summary>
    Public CvKvFromTable As Integer

    Public FullOpenLoss As Single
    Public FullOpenXt As Single

    Public FD As Single
    Public FL As Single
    Private mvarID As Single
    Private mvarIDUnits As String

    ''' <summary>
    ''' CopyMeFrom is called on this object during the open-percentage copy, so it has to exist
    ''' before that row is handled.
    ''' </summary>
    Private mvarOpenPctInfo As CRawDataSet

    Public OpenPctProfile As OpenPctProfileEnum

    Private mvarFlowControlVolFlow As Single
    Private mvarFlowControlVolFlowSolver As Single

    ''' <summary>
    ''' Slots 0 and 1 are filled by the first and second transient data rows.
    ''' </summary>
    Private mvarTransientData() As CRawDataSet
    ''' <summary>
    ''' PctDependentValues and TransientParameter_Cv are single values shared by both transient
    ''' slots. Whichever transient row is copied last sets them.
    ''' </summary>
    Public PctDependentValuesFailure As Integer
    Public PctDependentValues As Integer

    Private mvarTransientSpecialCondition As Integer
    Private mvarRepeatTransient() As Integer

    Public AbsoluteTime As Integer
    Friend TransientParameter_Cv As Integer
    Friend FCV_ControlledClosed As Boolean


    ''' <summary>
    ''' Parallel event arrays, one slot per event: index 0 for the first event and index 1 for the
    ''' second. All eight arrays are copied together for each slot.
    ''' </summary>
    Private mvarEventParameter() As Integer
    Private mvarEventOperator() As Integer
    Private mvarEventValue() As Single
    Private mvarEventValueUnits() As String
    Private mvarEventFirstLocation() As Integer
    Private mvarEventFirstObject() As Integer
    Private mvarEventSecondLocation() As Integer
    Private mvarEventSecondObject() As Integer

    Public OverrideFunction As cvoverrideFunctionEnum
    Public OverrideType As Integer
    Public OverrideStagnation As Integer
    Public OverrideValue As Single
    Public OverrideUnits As String
    Public OverrideAtSteady As Integer
    Public OverrideState As cvoverrideStateEnum

    Public OverrideControlSolver As Single

    Private mvarOptimizeFlag As Integer

    Public CVListName As String

    Public LinkData As Integer
    ''' <summary>
    ''' Constraint names are kept at indices 1 through mvarNumConstraints of mvarConstraintName.
    ''' Index 0 is never searched.
    ''' </summary>
    Private mvarNumConstraints As Integer
    Private mvarConstraintName() As String

    Public JctCostDBDesc As String

    Private mvarNumMDParameters As Integer
    Private mvarMDParameters() As Integer

    Private mvarMDStore As CDynArray
    ' dimension variables ----- used for in and out file calculations
    Public PrSet As Single
    Public SolverFailureState As Integer

    Public FailureActionInletSolver As Integer
    Public FailureActionOutletSolver As Integer

    ''' <summary>
    ''' The four rate arrays run in parallel and are filled from index 1 to NumberofRateDataPoints.
    ''' The copy leaves index 0 unset.
    ''' </summary>
    Public FromRatePercent() As Single
    Public ToRatePercent() As Single
    Public MaxUserOpeningRate() As Single
    Public MaxUserClosingRate() As Single

    Public NumberofRateDataPoints As Integer

    Public ApplyOpeningRate As Boolean
    Public ApplyClosingRate As Boolean


    Public IDSolver As Single
    Public XtSolver As Single
    Public XtpSolver As Single
    Private ZetaSum As Single
    Public FP As Single
    ' flow resistance factor for valve

    Public JctHasPipeValues As Boolean
    Public JctHasRestrictedArea As Boolean
    Public JctHasConstraints As Boolean
    Public JctHasEvents As Boolean
    Public JctHasCostData As Boolean
    Public JctSupportsSpecialCondition As Boolean
    Public JctSupportsTransientData As Boolean
    Public JctSupportsTransientDataInOutfile As Boolean

    Public JctSupportsReferencePressure As Boolean

    Public JctDirectionalType As Boolean

    Public NumTransientDataTypes As Integer

    Public NumTransientOutput As Integer
    '   FAVRead Fields
    Public JctTypeName As String
    Public JctTypeVerNum As Integer
    ''' <summary>
    ''' Index into JctObj for the owning junction, used to report unit mismatch messages.
    ''' </summary>
    Public ParentJctIndex As Integer

    Public NumJctTypePipes As Integer
    Private mvarMaxNumPipes As Integer
    Public NumJctTypePopUpLines As Integer


    ' changes to support general event modifications 2/13/16
    Private mvarStoredControlValue As Single
    Private mvarEventFirstObjectIndex() As Integer
    Private mvarEventSecondObjectIndex() As Integer

    Public PressureControlSteady As Single
    Public FlowControlSteady As Single
    Public TransientExistsOpening As Boolean
    Public TransientExistsClosing As Boolean
    Public TransientExists As Boolean
    Public PressureControlSolver As Single
    Public FlowControlSolver As Single
    Public FullyOpenCV As Single
    Public DeltaPressureSolver As Single
    Public StaticMultiplier As Single

    Public TransientState As Integer

    Public TransientStartTime As Single
    Public LastPressure As Single
    Public LastFlow As Single
    Public StartIndexOpening As Integer
    Public StartIndexClosing As Integer
    Public StartIndex As Integer
    Public LastCv As Single
    ' Cv value solved for in the last step
    Public OutputVolFlowAcc As Single
    Public OutputMassFlowAcc As Single

    Public ValveFailed As Boolean
    Public ValveAddedPressure As Boolean


    Public ValveFailureTime As Single

    ' Propagate data properties
    Private mvarNumPropDefs As Integer
    Private mvarPropDefString() As String
    Private mvarPropDefStatus() As Integer
    Private mvarDataOrigin() As String
    Private mvarDataOriginDisplay() As String

    ''' <summary>
    ''' Copies groups of valve fields from SourceJct's valve object into this one, for each row of
    ''' GEGrid whose column 1 is checked. RowData picks the group. Returns True when at least one
    ''' transient table was refused for a units mismatch. The other checked groups are still copied,
    ''' so a True result can come with a partly updated object.
    ''' </summary>
    Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1FlexGridClassic) As Boolean
        ' ---------------------------------------------------------------------------------------
        ' Procedure : CopyJctTypeDataFromGrid
        ' Date      : 2/13/2020
        ' ---------------------------------------------------------------------------------------
        If EXE_Mode = True Then On Error Resume Next

        Dim errorreturn As Boolean
        Dim i As Integer
        Dim j As Integer

        Dim SourceContGateObj As CJctControlValve
        ' Reads straight from the source junction's own valve object. Nothing is copied into a
        ' local first.
        SourceContGateObj = SourceJct.JControlValve

        errorreturn = False
        ' All grid rows are visited, row 0 included. Only the check state in column 1 decides
        ' whether a row is used.
        For j = 0 To GEGrid.Rows - 1
            If GEGrid.Cell(CellPropertySettings.flexcpChecked, j, 1) = CellCheckedSettings.flexChecked Then
                Select Case GEGrid.RowData(j)
                    Case jctctrlvlvlistItems.jctctrlvlvlistApplyRateLimits

                        NumberofRateDataPoints = SourceContGateObj.NumberofRateDataPoints
                        ' ReDim without Preserve throws away the old arrays. Each one gets N+1
                        ' elements (0..N). For example N=3 gives indices 0..3 with 1..3 filled.
                        ' With N=0 each array has one element and the loop body never runs.
                        ReDim FromRatePercent(NumberofRateDataPoints)
                        ReDim ToRatePercent(NumberofRateDataPoints)
                        ReDim MaxUserClosingRate(NumberofRateDataPoints)
                        ReDim MaxUserOpeningRate(NumberofRateDataPoints)

                        For i = 1 To SourceContGateObj.NumberofRateDataPoints
                            FromRatePercent(i) = SourceContGateObj.FromRatePercent(i)
                            ToRatePercent(i) = SourceContGateObj.ToRatePercent(i)
                            MaxUserClosingRate(i) = SourceContGateObj.MaxUserClosingRate(i)
                            MaxUserOpeningRate(i) = SourceContGateObj.MaxUserOpeningRate(i)
                        Next i
                        ApplyClosingRate = SourceContGateObj.ApplyClosingRate
                        ApplyOpeningRate = SourceContGateObj.ApplyOpeningRate

                    ' The valve type row and the control setting row copy the same five fields, so
                    ' checking either one brings over the whole setpoint group.
                    Case jctctrlvlvlistItems.jctctrlvlvlistValveType, jctctrlvlvlistItems.jctctrlvlvListControlSetting

                        ValveType = SourceContGateObj.ValveType
                        ControlType = SourceContGateObj.ControlType
                        Stagnation = SourceContGateObj.Stagnation
                        ControlValue = SourceContGateObj.ControlValue
                        ControlUnits = SourceContGateObj.ControlUnits

                    Case jctctrlvlvlistItems.jctctrlvlvlistRemoteJct

                        RemoteJct = SourceContGateObj.RemoteJct
                        RemoteJctInOut = SourceContGateObj.RemoteJctInOut

                    Case jctctrlvlvlistItems.jctctrlvlvlistAlwaysControl

                        AlwaysControl = SourceContGateObj.AlwaysControl

                    Case jctctrlvlvlistItems.jctctrlvlvlistCloseType

                        UseDefaultFailureAction = SourceContGateObj.UseDefaultFailureAction
                        FailureActionInlet = SourceContGateObj.FailureActionInlet
                        FailureActionOutlet = SourceContGateObj.FailureActionOutlet
                        ' Called after the three failure fields are set, so it works on the copied
                        ' UseDefaultFailureAction and actions and not on the old ones.
                        SetDefaultFailureActions()

                    Case jctctrlvlvlistItems.jctctrlvlvlistFullOpenLoss
                        ' The full open loss row also copies LossType and CvKvFromTable, because
                        ' the open-percentage row below depends on them.
                        LossType = SourceContGateObj.LossType
                        CvKvFromTable = SourceContGateObj.CvKvFromTable
                        FullOpenLoss = SourceContGateObj.FullOpenLoss

                    Case jctctrlvlvlistItems.jctctrlvlvlistFullOpenXt
                        FullOpenXt = SourceContGateObj.FullOpenXt


                    Case jctctrlvlvlistItems.jctctrlvlvlistOpenPct
                        ' Copy data into common Object ControlValve Array

                        Call ClearAllOpenPctData(False)
                        mvarOpenPctInfo.CopyMeFrom(SourceContGateObj.OpenPctInfo)

                        OpenPctProfile = SourceContGateObj.OpenPctProfile


                        ' Tests this object's LossType and CvKvFromTable. These match the source
                        ' only if the full open loss row was checked and came before this row in
                        ' the grid. Otherwise the values already held here decide.
                        Select Case LossType
                            ' if losstype computed from cv-opendata get the full open loss from the input table.  This will be a pure copy.
                            Case Arrow.LossTypeEnum.lt_KVComputed, Arrow.LossTypeEnum.lt_CV
                                If (CvKvFromTable) Then

                                    ' Takes FullOpenLoss from the newly copied table at 100, so
                                    ' the stored fully open loss agrees with the table just
                                    ' copied.
                                    FullOpenLoss = OpenPctInfo.GetInterpolatedValue(100, 1, True, False, 0)
                                End If
                        End Select

                    Case jctctrlvlvlistItems.jctctrlvlvlistFirstTransientData

                        ' Refuses the copy only when the units differ and the source units are not
                        ' "Percent". For example, with ControlUnits "psia", a source in "Percent"
                        ' is copied, but a source in "bar" is refused and slot 0 is left as it
                        ' was. ControlUnits may already hold the source's units if the setpoint
                        ' row came earlier in the grid.
                        If (ControlUnits <> SourceContGateObj.TransientData(0).YUnits(1)) And (SourceContGateObj.TransientData(0).YUnits(1) <> "Percent") Then
                            JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & " - New transient data units (" & SourceContGateObj.TransientData(0).YUnits(1) & ") do not match original Control Setpoint units (" & ControlUnits & ").")
                            JctObj(ParentJctIndex).AddStringToErrorArray("  -- Set the transient data units for J" & ToSTR(JctObj(ParentJctIndex).Number) & " by selecting the correct Valve Type and Control Setpoint units")
                            JctObj(ParentJctIndex).AddStringToErrorArray("  -- on the Control Valve Model tab, or by applying changes to the J" & ToSTR(JctObj(ParentJctIndex).Number) & " Control Type and Setpoint")

                            ' The refusal is only recorded here. The loop still goes on to the
                            ' remaining checked rows.
                            errorreturn = True
                        Else

                            ' Slot 0 is cleared before the copy, so the copy replaces the old
                            ' table and does not merge with it.
                            Call ClearAllTransientData(0, False)
                            TransientData(0).CopyMeFrom(SourceContGateObj.TransientData(0))
                            PctDependentValues = SourceContGateObj.PctDependentValues
                            TransientParameter_Cv = SourceContGateObj.TransientParameter_Cv

                        End If

                    Case jctctrlvlvlistItems.jctctrlvlvlistSecondTransientData

                        ' The same units test as for the first table, applied to slot 1. A refusal
                        ' leaves slot 1 unchanged and adds three more messages.
                        If (ControlUnits <> SourceContGateObj.TransientData(1).YUnits(1)) And (SourceContGateObj.TransientData(1).YUnits(1) <> "Percent") Then
                            JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & " - New transient data units (" & SourceContGateObj.TransientData(1).YUnits(1) & ") do not match original Control Setpoint units (" & ControlUnits & ").")
                            JctObj(ParentJctIndex).AddStringToErrorArray("  -- Set the transient data units for J" & ToSTR(JctObj(ParentJctIndex).Number) & " by selecting the correct Valve Type and Control Setpoint units")
                            JctObj(ParentJctIndex).AddStringToErrorArray("  -- on the Control Valve Model tab, or by applying changes to the J" & ToSTR(JctObj(ParentJctIndex).Number) & " Control Type and Setpoint")

                            errorreturn = True
                        Else

                            ' Clears and copies slot 1 only. Slot 0 is not touched.
                            Call ClearAllTransientData(1, False)
                            TransientData(1).CopyMeFrom(SourceContGateObj.TransientData(1))
                            PctDependentValues = SourceContGateObj.PctDependentValues
                            TransientParameter_Cv = SourceContGateObj.TransientParameter_Cv

                        End If


                    Case jctctrlvlvlistItems.jctctrlvlvlistOverrideInfo

                        ' When the source has no override, this object is reset to no override,
                        ' pressure type, this object's Stagnation, zero value and "None" units.
                        ' OverrideAtSteady keeps its current value.
                        Select Case SourceContGateObj.OverrideFunction
                            Case cvoverrideFunctionEnum.cvoverrideFunctionNone
                                OverrideFunction = cvoverrideFunctionEnum.cvoverrideFunctionNone
                                OverrideType = ParameterData.PressureType
                                OverrideStagnation = Stagnation
                                OverrideValue = 0
                                OverrideUnits = "None"
                        End Select


                        ' The override is copied only if the source's function is allowed for this
                        ' object's ValveType. Type 0 takes low inlet pressure or high flow, type 1
                        ' takes high outlet pressure or high flow, and type 2 takes low inlet
                        ' pressure or high outlet pressure. For example, ValveType 1 with a source
                        ' low inlet override copies nothing, and the current override stays.
                        Select Case ValveType

                            Case 0 'control valve
                                If SourceContGateObj.OverrideFunction = cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure Or SourceContGateObj.OverrideFunction = cvoverrideFunctionEnum.cvoverrideFunctionHighFlow Then
                                    OverrideFunction = SourceContGateObj.OverrideFunction
                                    OverrideType = SourceContGateObj.OverrideType
                                    OverrideStagnation = SourceContGateObj.OverrideStagnation
                                    OverrideValue = SourceContGateObj.OverrideValue
                                    OverrideUnits = SourceContGateObj.OverrideUnits
                                    OverrideAtSteady = SourceContGateObj.OverrideAtSteady
                                End If
                            Case 1

                                If SourceContGateObj.OverrideFunction = cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure Or SourceContGateObj.OverrideFunction = cvoverrideFunctionEnum.cvoverrideFunctionHighFlow Then
                                    OverrideFunction = SourceContGateObj.OverrideFunction
                                    OverrideType = SourceContGateObj.OverrideType
                                    OverrideStagnation = SourceContGateObj.OverrideStagnation
                                    OverrideValue = SourceContGateObj.OverrideValue
                                    OverrideUnits = SourceContGateObj.OverrideUnits
                                    OverrideAtSteady = SourceContGateObj.OverrideAtSteady
                                End If
                            Case 2
                                If SourceContGateObj.OverrideFunction = cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure Or SourceContGateObj.OverrideFunction = cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure Then
                                    OverrideFunction = SourceContGateObj.OverrideFunction
                                    OverrideType = SourceContGateObj.OverrideType
                                    OverrideStagnation = SourceContGateObj.OverrideStagnation
                                    OverrideValue = SourceContGateObj.OverrideValue
                                    OverrideUnits = SourceContGateObj.OverrideUnits
                                    OverrideAtSteady = SourceContGateObj.OverrideAtSteady
                                End If

                        End Select

                    Case jctctrlvlvlistItems.jctctrlvlvlistTransientSpecialCondition
                        TransientSpecialCondition = SourceContGateObj.TransientSpecialCondition

                    Case jctctrlvlvlistItems.jctctrlvlvlistRepeatTransient
                        ' Both repeat settings are copied together, one for each transient slot.
                        RepeatTransient(0) = SourceContGateObj.RepeatTransient(0)
                        RepeatTransient(1) = SourceContGateObj.RepeatTransient(1)

                    Case jctctrlvlvlistItems.jctctrlvlvlistAbsoluteTime
                        AbsoluteTime = SourceContGateObj.AbsoluteTime

                    Case jctctrlvlvlistItems.jctctrlvlvlistFirstEvent
                        ' Copies all eight parallel fields of event slot 0, so the event's
                        ' parameter, test and both object references stay consistent.
                        EventParameter(0) = SourceContGateObj.EventParameter(0)
                        EventOperator(0) = SourceContGateObj.EventOperator(0)
                        EventValue(0) = SourceContGateObj.EventValue(0)
                        EventValueUnits(0) = SourceContGateObj.EventValueUnits(0)
                        EventFirstLocation(0) = SourceContGateObj.EventFirstLocation(0)
                        EventFirstObject(0) = SourceContGateObj.EventFirstObject(0)
                        EventSecondLocation(0) = SourceContGateObj.EventSecondLocation(0)
                        EventSecondObject(0) = SourceContGateObj.EventSecondObject(0)

                    Case jctctrlvlvlistItems.jctctrlvlvlistSecondEvent
                        ' Same as the first event, for slot 1 only.
                        EventParameter(1) = SourceContGateObj.EventParameter(1)
                        EventOperator(1) = SourceContGateObj.EventOperator(1)
                        EventValue(1) = SourceContGateObj.EventValue(1)
                        EventValueUnits(1) = SourceContGateObj.EventValueUnits(1)
                        EventFirstLocation(1) = SourceContGateObj.EventFirstLocation(1)
                        EventFirstObject(1) = SourceContGateObj.EventFirstObject(1)
                        EventSecondLocation(1) = SourceContGateObj.EventSecondLocation(1)
                        EventSecondObject(1) = SourceContGateObj.EventSecondObject(1)


                End Select
            End If
        Next j

        ' Drops only the local reference. The source junction keeps its valve object.
        SourceContGateObj = Nothing
        CopyJctTypeDataFromGrid = errorreturn
    End Function

    ''' <summary>
    ''' Searches the names from index 1 to mvarNumConstraints in order and stops at the first exact
    ''' match. On a match it sets ConstraintIndex and returns True. Otherwise it returns False and
    ''' leaves ConstraintIndex as it was. With zero constraints the loop does not run and the result
    ''' is False.
    ''' </summary>
    Public Function FindConstraint(ByRef ConstraintName As String, Optional ByRef ConstraintIndex As Integer = 0) As Boolean

        If (EXE_Mode = True) Then On Error Resume Next

        FindConstraint = False
        For i = 1 To mvarNumConstraints
            If mvarConstraintName(i) = ConstraintName Then
                FindConstraint = True
                ConstraintIndex = i
                ' An early return stops at the first match, so with duplicate names the lowest
                ' index is reported.
                Return FindConstraint
            End If
        Next i

        Return FindConstraint
    End Function

End Class
