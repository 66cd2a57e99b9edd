' Builds the clipboard text for one check valve parameter. The parameter is picked by ParamNum,
' and FillJctTypeMDGrid appends tab-led cells for it to ClipString. Each branch reads the valve's
' own fields, such as loss type, inertia model, user values and their unit strings. It also calls
' the shared COMMON, JUNCTION and COMPDATA objects for placeholder text, performance labels and
' the transient features flag. Most branches append a fixed number of cells even when a value does
' not apply, using empty cells or placeholder text, so the columns after them stay aligned.
' ParentObj is read only for the force-open-allowed parameter.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CJctCheckValve

    'transient data
    'Loss data

    'Sizing/costing controls

    Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1FlexGridClassic, ByRef ParamNum As Integer, ByRef ClipString As String)

        ' i is the loop counter for the curve fit constants in case 105 and for the constraint
        ' names in case 110.
        Dim i As Integer
        Dim ConstraintStr As String
        ' When EXE_Mode is true, a runtime error inside a branch skips only the failing statement,
        ' so a cell can be left out while the rest are still appended. Otherwise the error goes
        ' back to the caller.
        If EXE_Mode Then On Error Resume Next
        ' Every cell is written as vbTab followed by its text, so each call extends a row begun by
        ' the caller. A ParamNum with no matching Case appends nothing.
        Select Case ParamNum
            ' This case always gives two cells: the value and the trimmed units when a unit string
            ' exists, or two empty cells when it does not.
            Case 106 'vRestrictedArea 
                If UnitsExist(RestrictedAreaUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(RestrictedArea)
                    ClipString = ClipString & vbTab & RestrictedAreaUnits.Trim
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            ' For Cv and Kv constant the model name is shown only when the user loss value is
            ' positive, otherwise the cell is empty. K Constant, K Variable and Resistance Curve
            ' are named whatever the value is.
            Case 102
                If LossType = checkvalveLossTypeOptions.CVConstant Then
                    If mvarUserLossValue > 0.0# Then
                        ClipString = ClipString & vbTab & "Cv Constant"
                    Else
                        ClipString = ClipString & vbTab
                    End If
                ElseIf LossType = checkvalveLossTypeOptions.KVConstant Then
                    If mvarUserLossValue > 0.0# Then
                        ClipString = ClipString & vbTab & "Kv Constant"
                    Else
                        ClipString = ClipString & vbTab
                    End If
                ElseIf LossType = checkvalveLossTypeOptions.KConstant Then
                    ClipString = ClipString & vbTab & "K Constant"
                ElseIf LossType = checkvalveLossTypeOptions.KVariable Then
                    ClipString = ClipString & vbTab & "K Variable"
                ElseIf LossType = checkvalveLossTypeOptions.ResistanceCurve Then
                    ClipString = ClipString & vbTab & "Resistance Curve"
                End If
            ' This case mirrors case 102 cell for cell. For example, Cv constant with a user value
            ' of 0 leaves both columns empty, while K constant writes ToSTR of the value even when
            ' it is not positive. Both variable models show the word "Variable" instead of a
            ' number.
            Case 103
                If LossType = checkvalveLossTypeOptions.CVConstant Then
                    If mvarUserLossValue > 0.0# Then
                        ClipString = ClipString & vbTab & ToSTR(mvarUserLossValue)
                    Else
                        ClipString = ClipString & vbTab
                    End If
                ElseIf LossType = checkvalveLossTypeOptions.KVConstant Then
                    If mvarUserLossValue > 0.0# Then
                        ClipString = ClipString & vbTab & ToSTR(mvarUserLossValue)
                    Else
                        ClipString = ClipString & vbTab
                    End If
                ElseIf LossType = checkvalveLossTypeOptions.KConstant Then
                    ClipString = ClipString & vbTab & ToSTR(mvarUserLossValue)
                ElseIf LossType = checkvalveLossTypeOptions.KVariable Then
                    ClipString = ClipString & vbTab & "Variable"
                ElseIf LossType = checkvalveLossTypeOptions.ResistanceCurve Then
                    ClipString = ClipString & vbTab & "Variable"
                End If
            ' CloseOnDeceleration is labelled "Fluid Deceleration" and TranslatingDisk is labelled
            ' "Translating Check". An inertia model outside these four appends no cell.
            Case 123 'InertiaModel
                If ValveInertiaModel = CJctCheckValve.checkvalveInertiaType.Traditional Then
                    ClipString = ClipString & vbTab & "Traditional"
                ElseIf ValveInertiaModel = CJctCheckValve.checkvalveInertiaType.CloseOnDeceleration Then
                    ClipString = ClipString & vbTab & "Fluid Deceleration"
                ElseIf ValveInertiaModel = CJctCheckValve.checkvalveInertiaType.SwingCheck Then
                    ClipString = ClipString & vbTab & "Swing Check"
                ElseIf ValveInertiaModel = CJctCheckValve.checkvalveInertiaType.TranslatingDisk Then
                    ClipString = ClipString & vbTab & "Translating Check"
                End If
            ' This case always gives five cells: the data type, two velocity cells, the
            ' deceleration window and the performance text. When the model is not
            ' close-on-deceleration, five empty cells are written instead.
            Case 135 'CloseOnDecelData
                If ValveInertiaModel = CJctCheckValve.checkvalveInertiaType.CloseOnDeceleration Then
                    Select Case PerformanceDataType
                        Case CodeBase.checkvalvePerformanceDataType.NonDimensional
                            ClipString = ClipString & vbTab & "Non-dimensional"
                            ' Only the non-dimensional type writes the minimum full-open velocity.
                            ' Its value goes through default string conversion and its units are
                            ' not trimmed. Without units, two empty cells keep the count at five.
                            If UnitsExist(MinFullOpenVelocityUserUnits) Then
                                ClipString = ClipString & vbTab & MinFullOpenVelocityUser & vbTab & MinFullOpenVelocityUserUnits
                            Else
                                ClipString = ClipString & vbTab & vbTab
                            End If
                        Case CodeBase.checkvalvePerformanceDataType.Dimensional
                            ' The dimensional and user-defined types have no velocity to show, so
                            ' both velocity cells get the placeholder text that COMMON builds from
                            ' special output flag 3.
                            ClipString = ClipString & vbTab & "Dimensional" & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False)) & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                        Case CodeBase.checkvalvePerformanceDataType.UserDefined
                            ClipString = ClipString & vbTab & "User Defined" & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False)) & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                    End Select
                    ' The window cell is left empty unless the size is positive. The value goes through
                    ' default string conversion with " seconds" appended, not through ToSTR.
                    If DecelWindowSize > 0.0# Then
                        ClipString = ClipString & vbTab & DecelWindowSize & " seconds"
                    Else
                        ClipString = ClipString & vbTab
                    End If
                    ' The data type is checked a second time to pick the two flags passed to
                    ' GetCheckValveDynamicPerformanceText. Non-dimensional passes False, True, and
                    ' the other two types both pass True, False.
                    Select Case PerformanceDataType
                        Case CodeBase.checkvalvePerformanceDataType.NonDimensional
                            ClipString = ClipString & vbTab & JUNCTION.GetCheckValveDynamicPerformanceText(DynamicPerformanceDataSource, False, True)
                        Case CodeBase.checkvalvePerformanceDataType.Dimensional
                            ClipString = ClipString & vbTab & JUNCTION.GetCheckValveDynamicPerformanceText(DynamicPerformanceDataSource, True, False)
                        Case CodeBase.checkvalvePerformanceDataType.UserDefined
                            ClipString = ClipString & vbTab & JUNCTION.GetCheckValveDynamicPerformanceText(DynamicPerformanceDataSource, True, False)
                    End Select
                Else
                    ClipString = ClipString & vbTab & vbTab & vbTab & vbTab & vbTab
                End If
            ' For a swing check this case writes 18 cells. Four value and unit pairs make 8, fluid
            ' mass makes 2, the spring constant and the closed torque make 4, the two angle limits
            ' make 2, and orientation and its angle make 2. Any other model gets 18 empty cells,
            ' so the columns still line up.
            Case 139 'SwingCheckValveData
                If ValveInertiaModel = checkvalveInertiaType.SwingCheck Then
                    If UnitsExist(LengthToCGUserUnits) Then
                        ' The swing check values here are written by default string conversion,
                        ' not ToSTR. Their unit strings are trimmed.
                        ClipString = ClipString & vbTab & LengthToCGUser & vbTab & (LengthToCGUserUnits.Trim)
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                    If UnitsExist(DiskAreaUserUnits) Then
                        ClipString = ClipString & vbTab & DiskAreaUser & vbTab & (DiskAreaUserUnits.Trim)
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                    If UnitsExist(DiskWeightUserUnits) Then
                        ClipString = ClipString & vbTab & DiskWeightUser & vbTab & (DiskWeightUserUnits.Trim)
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                    If UnitsExist(DiskInertiaUserUnits) Then
                        ClipString = ClipString & vbTab & DiskInertiaUser & vbTab & (DiskInertiaUserUnits.Trim)
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                    ' Fluid mass always takes two cells. Calculated and None write a label plus
                    ' the placeholder text. User writes the value and its untrimmed units, or two
                    ' empty cells when no units exist.
                    Select Case FluidMassType
                        Case checkvalveFluidMassType.Calculated
                            ClipString = ClipString & vbTab & "Calculated" & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                        Case checkvalveFluidMassType.User
                            If UnitsExist(FluidMassUserUnits) Then
                                ClipString = ClipString & vbTab & FluidMassUser & vbTab & FluidMassUserUnits
                            Else
                                ClipString = ClipString & vbTab & vbTab
                            End If
                        Case checkvalveFluidMassType.None
                            ClipString = ClipString & vbTab & "None" & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                    End Select
                    If UnitsExist(SpringConstantUserUnits) Then
                        ClipString = ClipString & vbTab & SpringConstantUser & vbTab & (SpringConstantUserUnits.Trim)
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                    If UnitsExist(ValveClosedTorqueUserUnits) Then
                        ClipString = ClipString & vbTab & ValveClosedTorqueUser & vbTab & (ValveClosedTorqueUserUnits.Trim)
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                    ' A negative angle limit is treated as unset and leaves an empty cell, while 0
                    ' is still written. Here "deg" is added with no space, unlike the orientation
                    ' angle below, which uses " deg".
                    If ThetaMin >= 0 Then
                        ClipString = ClipString & vbTab & ThetaMin & "deg"
                    Else
                        ClipString = ClipString & vbTab
                    End If
                    If ThetaMax >= 0 Then
                        ClipString = ClipString & vbTab & ThetaMax & "deg"
                    Else
                        ClipString = ClipString & vbTab
                    End If
                    ' An orientation type outside these three appends no cell, so the count drops
                    ' by one.
                    Select Case ValveOrientationType
                        Case checkvalveOrientation.Horizontal
                            ClipString = ClipString & vbTab & "Horizontal"
                        Case checkvalveOrientation.Vertical
                            ClipString = ClipString & vbTab & "Vertical (Upward Flow)"
                        Case checkvalveOrientation.SpecifyAngle
                            ClipString = ClipString & vbTab & "Specified Angle"
                    End Select
                    ' The orientation angle is written for any value of 0 or more, whichever
                    ' orientation type is selected.
                    If ValveOrientationAngle >= 0 Then
                        ClipString = ClipString & vbTab & ValveOrientationAngle & " deg"
                    Else
                        ClipString = ClipString & vbTab
                    End If
                Else
                    ClipString = ClipString & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab
                End If
            ' The loss-versus-angle curve counts as existing only with at least two data points.
            ' With zero or one point it is reported as "Undefined".
            Case 151 'ThetaCurve
                If mvarValveLossVsTheta.NumDataPoints > 1 Then
                    ClipString = ClipString & vbTab & "Exists"
                Else
                    ClipString = ClipString & vbTab & "Undefined"
                End If
            ' For a translating disk this case writes 14 cells: travel, disk area and disk weight
            ' as three pairs, then fluid mass, spring constant and closed force as three pairs,
            ' then orientation and angle. Any other model gets 14 empty cells.
            Case 141 'vTranslationTravel
                If ValveInertiaModel = checkvalveInertiaType.TranslatingDisk Then
                    If UnitsExist(MaxTravelLengthUserUnits) Then
                        ClipString = ClipString & vbTab & MaxTravelLengthUser & vbTab & (MaxTravelLengthUserUnits.Trim)
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                    ' The translating disk keeps its own area, weight and spring fields with the
                    ' _Trans suffix, separate from the swing check fields. The fluid mass and
                    ' orientation fields are shared with the swing check case.
                    If UnitsExist(DiskAreaUserUnits_Trans) Then
                        ClipString = ClipString & vbTab & DiskAreaUser_Trans & vbTab & (DiskAreaUserUnits_Trans.Trim)
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                    If UnitsExist(DiskWeightUserUnits_Trans) Then
                        ClipString = ClipString & vbTab & DiskWeightUser_Trans & vbTab & (DiskWeightUserUnits_Trans.Trim)
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                    Select Case FluidMassType
                        Case checkvalveFluidMassType.Calculated
                            ClipString = ClipString & vbTab & "Calculated" & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                        Case checkvalveFluidMassType.User
                            If UnitsExist(FluidMassUserUnits) Then
                                ClipString = ClipString & vbTab & FluidMassUser & vbTab & FluidMassUserUnits
                            Else
                                ClipString = ClipString & vbTab & vbTab
                            End If
                        Case checkvalveFluidMassType.None
                            ClipString = ClipString & vbTab & "None" & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                    End Select
                    If UnitsExist(SpringConstantUserUnits_Trans) Then
                        ClipString = ClipString & vbTab & SpringConstantUser_Trans & vbTab & (SpringConstantUserUnits_Trans.Trim)
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                    If UnitsExist(ValveClosedForceUserUnits) Then
                        ClipString = ClipString & vbTab & ValveClosedForceUser & vbTab & (ValveClosedForceUserUnits.Trim)
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                    Select Case ValveOrientationType
                        Case checkvalveOrientation.Horizontal
                            ClipString = ClipString & vbTab & "Horizontal"
                        Case checkvalveOrientation.Vertical
                            ClipString = ClipString & vbTab & "Vertical (Upward Flow)"
                        Case checkvalveOrientation.SpecifyAngle
                            ClipString = ClipString & vbTab & "Specified Angle"
                    End Select
                    If ValveOrientationAngle >= 0 Then
                        ClipString = ClipString & vbTab & ValveOrientationAngle & " deg"
                    Else
                        ClipString = ClipString & vbTab
                    End If
                Else
                    ClipString = ClipString & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab
                End If
            ' As with the angle curve, at least two points are needed before the translation curve
            ' is reported as "Exists".
            Case 152 'vTranslationCurve
                If mvarValveLossVsTranslation.NumDataPoints > 1 Then
                    ClipString = ClipString & vbTab & "Exists"
                Else
                    ClipString = ClipString & vbTab & "Undefined"
                End If
            ' The diameter value and its units are written only when the unit string is not empty.
            ' Otherwise this case appends no cells at all, with no padding.
            Case 115
                If Not EmptyString(mvarIDUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(mvarID)
                    ClipString = ClipString & vbTab & mvarIDUnits
                End If
            ' This case always gives four cells for constant loss types, which get four empty
            ' cells. Table and curve types get a flow pair and then a loss pair. For example, K
            ' Variable with FlowType 1 gives "Mass Flow Rate", the flow units, "K" and "None".
            Case 104 'FlowType
                Select Case LossType
                    Case checkvalveLossTypeOptions.CVConstant, checkvalveLossTypeOptions.KConstant, checkvalveLossTypeOptions.KVConstant
                        ClipString = ClipString & vbTab & vbTab & vbTab & vbTab
                    Case Else 'Table, Curve
                        If FlowType = 0 Then
                            ClipString = ClipString & vbTab & "Vol. Flow Rate"
                            ClipString = ClipString & vbTab & FlowUnits.Trim
                        ElseIf FlowType = 1 Then
                            ClipString = ClipString & vbTab & "Mass Flow Rate"
                            ClipString = ClipString & vbTab & FlowUnits.Trim
                        ElseIf FlowType = 2 Then
                            ClipString = ClipString & vbTab & "Velocity"
                            ClipString = ClipString & vbTab & FlowUnits.Trim
                        ElseIf FlowType = 3 Then
                            ' A Reynolds number has no units, so "None" fills the units cell
                            ' instead of FlowUnits.
                            ClipString = ClipString & vbTab & "Reynolds No." & vbTab & "None"
                        End If
                        If LossType = checkvalveLossTypeOptions.KVariable Then
                            ClipString = ClipString & vbTab & "K" & vbTab & "None"
                        ElseIf LossType = checkvalveLossTypeOptions.ResistanceCurve Then
                            ' A PressureType of 0 means head loss, and any other value is labelled
                            ' as pressure loss. Both use the trimmed pressure units.
                            If PressureType = 0 Then
                                ClipString = ClipString & vbTab & "Head Loss"
                                ClipString = ClipString & vbTab & PressureUnits.Trim
                            Else
                                ClipString = ClipString & vbTab & "Pressure Loss"
                                ClipString = ClipString & vbTab & PressureUnits.Trim
                            End If
                        End If
                End Select
            ' This case always gives five cells for constant loss types. For CurveFitType 1 or -2,
            ' constants 0 to 4 are written, taking stored values up to index NumCurveFitConsts and
            ' ToSTR(0) after that. For example, with NumCurveFitConsts = 2, constants 0 to 2 come
            ' from the array and two zeros follow.
            Case 105 'curve fit data
                Select Case LossType
                    Case checkvalveLossTypeOptions.CVConstant, checkvalveLossTypeOptions.KConstant, checkvalveLossTypeOptions.KVConstant
                        ClipString = ClipString & vbTab & vbTab & vbTab & vbTab & vbTab
                    Case Else 'Table, Curve
                        If CurveFitType = 1 Or CurveFitType = -2 Then
                            For i = 0 To 4
                                If i <= NumCurveFitConsts Then
                                    ClipString = ClipString & vbTab & ToSTR(mvarCurveFitConstant(i))
                                Else
                                    ClipString = ClipString & vbTab & ToSTR(0)
                                End If
                            Next i
                        ElseIf CurveFitType = 2 Then
                            For i = 0 To 4
                                ClipString = ClipString & vbTab & "XY-Data"
                            Next i
                        End If
                End Select
            ' Both fixed corrections write a label plus an empty cell. The user-specified type
            ' writes the value through ToString and its untrimmed units.
            Case 121 'Density Correction Type
                Select Case RefDensityType
                    Case refdensityEnum.NoCorrection
                        ClipString = ClipString & vbTab & "No Correction" & vbTab
                    Case refdensityEnum.WaterAtSTP
                        ClipString = ClipString & vbTab & "Water @STP" & vbTab
                    Case refdensityEnum.UserSpecified
                        ClipString = ClipString & vbTab & RefDensityUserValue.ToString & vbTab & RefDensityUserUnits
                End Select
            ' Base area types 2 and 3 both write the stored area value and its trimmed units.
            ' Types 0, 1, 4 and 5 write a pipe label plus an empty units cell. Any other type
            ' appends nothing.
            Case 107 'BackPressureType
                Select Case mvarBaseAreaType
                    Case 2
                        ClipString = ClipString & vbTab & ToSTR(mvarBaseAreaValue) & vbTab & mvarBaseAreaUnits.Trim
                    Case 3
                        ClipString = ClipString & vbTab & ToSTR(mvarBaseAreaValue) & vbTab & mvarBaseAreaUnits.Trim
                    Case 0
                        ClipString = ClipString & vbTab & "Upstream Pipe" & vbTab
                    Case 1
                        ClipString = ClipString & vbTab & "Downstream Pipe" & vbTab
                    Case 4
                        ClipString = ClipString & vbTab & "Upstream Pipe Reduced" & vbTab
                    Case 5
                        ClipString = ClipString & vbTab & "Downstream Pipe Reduced" & vbTab
                End Select
            ' This case always gives two cells. A swing check, or a run where transient features
            ' are hidden, gets two placeholder cells. Otherwise the delta pressure is written with
            ' its units, or two empty cells when no units exist.
            Case 112 'DeltaP
                If ValveInertiaModel = checkvalveInertiaType.SwingCheck Then
                    ClipString = ClipString & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                    ClipString = ClipString & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                Else
                    If Not COMPDATA.ShowTransientFeatures Then
                        ClipString = ClipString & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                        ClipString = ClipString & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                    Else
                        If UnitsExist(DeltaPressureUnits) Then
                            ClipString = ClipString & vbTab & ToSTR(DeltaPressure)
                            ClipString = ClipString & vbTab & DeltaPressureUnits.Trim
                        Else
                            ClipString = ClipString & vbTab & vbTab
                        End If
                    End If
                End If
            ' Only flags 5, 3 and 2 have their own labels. Every other value, including 0 and 1,
            ' is reported as "None".
            Case 108 'SizingControls
                If mvarOptimizeFlag = 5 Then
                    ClipString = ClipString & vbTab & "Sized"
                ElseIf mvarOptimizeFlag = 3 Then
                    ClipString = ClipString & vbTab & "Cost in Sizing"
                ElseIf mvarOptimizeFlag = 2 Then
                    ClipString = ClipString & vbTab & "Cost Report Only"
                Else
                    ClipString = ClipString & vbTab & "None"
                End If
            ' The constraint names are stored from index 1, so the loop runs from 1 to the count.
            ' The names are joined with ", " into a single cell. For example, two constraints give
            ' the first name, a comma and space, then the second.
            Case 110 'xOutput Constraints
                If mvarNumConstraints = 0 Then
                    ClipString = ClipString & vbTab & "None"
                Else
                    ConstraintStr = ""
                    For i = 1 To mvarNumConstraints
                        If i > 1 Then
                            ConstraintStr = ConstraintStr & ", "
                        End If
                        ConstraintStr = ConstraintStr & mvarConstraintName(i)
                    Next i
                    ClipString = ClipString & vbTab & ConstraintStr
                End If
            ' Pre-deceleration is reported as "Yes" when the first transient data entry (index 0)
            ' reports YDataVaries(1) as true.
            Case 118 'preDeceleration
                If mvarTransientData(0).YDataVaries(1) Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If
            ' Force-open uses the same check as case 118, but on transient data entry 1.
            Case 119 'ForceOpen
                If mvarTransientData(1).YDataVaries(1) Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If
            ' The answer is reversed: "Yes" is written when PctDependentValues is False.
            Case 116
                If PctDependentValues = False Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If
            ' Only the None and Ignore conditions are mapped. Any other condition appends no cell.
            Case 117
                Select Case TransientSpecialCondition
                    Case checkvalveTransientConditionType.None
                        ClipString = ClipString & vbTab & "None"
                    Case checkvalveTransientConditionType.Ignore
                        ClipString = ClipString & vbTab & "Ignore Transient"
                End Select
            ' A swing check gets two placeholder cells, as in case 112. Other models write the
            ' closing velocity and its trimmed units, or two empty cells when no units exist.
            Case 120 'XClose
                If ValveInertiaModel = CJctCheckValve.checkvalveInertiaType.SwingCheck Then
                    ClipString = ClipString & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                    ClipString = ClipString & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                Else
                    If UnitsExist(CloseVelocityUnits) Then
                        ClipString = ClipString & vbTab & ToSTR(CloseVelocity)
                        ClipString = ClipString & vbTab & CloseVelocityUnits.Trim
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                End If
            ' The force-open setting applies only when the parent junction's SpecialCondition
            ' equals 1. For any other value a single "N/A" cell is written.
            Case 122 'ForceOpenAllowed 
                If ParentObj.SpecialCondition = 1 Then
                    If AllowOpenInTransient Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"
                    End If
                Else
                    ClipString = ClipString & vbTab & "N/A"
                End If
        End Select

    End Sub

End Class
