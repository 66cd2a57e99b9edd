' Copies chosen valve settings from another junction's valve onto this valve, and keeps raw data
' file references registered with COMPDATA.RawDataManager. CopyJctTypeDataFromGrid walks the grid
' rows from top to bottom; each row checked in column 1 carries a jctvalvelistItems value in
' RowData, and that value picks which group of properties is copied. Raw data names are added to
' or removed from the manager per junction number and current scenario, and UpdateRawDataRefs does
' the same for a single key. Copies of transient data can be refused and logged on the parent
' junction. Base area and loss factor are recomputed once, after all rows have been applied.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid.Classic
Imports EGIS.ShapeFileLib
Imports DevExpress.Utils
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors

Friend Partial Class CJctValve

    '******
    'NOTE: mvarCurveFitConstant IS THE ARRAY STORED INTERNALLY; DO NOT REFER TO THIS DIRECTLY. PROPERTY CurveFitConstant(INDEX) is used externally
    '******


    Public Sub UpdateRawDataRefs(ByRef RawDataKey As String, ByRef JctNumber As Integer)
        'RawDataKey IS AN EMPTY STRING WHEN CALLED FROM CJCTVALVE.REMOVEALLDATA, A NON-EMPTY
        'STRING IN ANOTHER CONTEXT
        If GlobalMod.EXE_Mode Then On Error Resume Next
        ' The key is ByRef, so every path that sets it to "None" changes the caller's variable. A
        ' key that EmptyString reports as empty skips all work and is left unchanged.
        If Not EmptyString(RawDataKey) Then

            Select Case Me.LossType

                ' For loss types 2 and 3 the key is registered for this junction number in the
                ' current scenario. A return of 0 from AddRawDataReference is treated as failure,
                ' and the key is reset to "None".
                Case 2, 3

                    If COMPDATA.RawDataManager.AddRawDataReference(RawDataKey, JctNumber, COMPDATA.ScenarioMgr.CurrentNumber, 1) = 0 Then
                        RawDataKey = "None"
                    End If

                Case Else 'Return to default

                    ' For any other loss type the reference for this junction and scenario is
                    ' removed, and the key is then cleared to "None".
                    COMPDATA.RawDataManager.RemoveRawDataReference(RawDataKey, JctNumber, COMPDATA.ScenarioMgr.CurrentNumber)
                    RawDataKey = "None"

            End Select


        End If

    End Sub

    'copy the value specific to this junction type from SourceJct to this Junction
    '(usually this= current junction, SourceJct = original junction in model matching the new
    'distribution Type specified
    Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1FlexGridClassic) As Boolean

        Dim RowCtr As Integer
        Dim ConstCtr As Integer
        Dim NewRawDataIndex As Integer
        Dim ParentJct As CJctCommon
        Dim CopyJct As CJctValve
        Dim OldLock As Boolean
        Dim LossTypeString1 As String
        Dim LossTypeString2 As String

        ' As in UpdateRawDataRefs, errors are skipped only in EXE_Mode, so one failed assignment
        ' does not stop the remaining rows.
        If GlobalMod.EXE_Mode Then On Error Resume Next

        ' The caller's LoadFlag is saved here and put back at the end. The flag stays True while
        ' the properties are assigned one by one.
        OldLock = LoadFlag
        LoadFlag = True

        ' Every branch reads from this valve object. Some branches read SourceJct.JValve directly,
        ' which is the same object.
        CopyJct = SourceJct.JValve

        For RowCtr = 0 To GEGrid.Rows - 1

            ' Only rows whose checkbox in column 1 is checked are applied. Unchecked rows are
            ' skipped entirely, and rows are handled in grid order, which matters for the
            ' transient rows below.
            If GEGrid.Cell(CellPropertySettings.flexcpChecked, RowCtr, 1) = CellCheckedSettings.flexChecked Then

                Select Case GEGrid.RowData(RowCtr)
                    ' Any one of these seven row items copies the whole loss-model block. Checking
                    ' several of them repeats the same copy with the same result.
                    Case jctvalvelistItems.jctvalvelistLossType, _
                     jctvalvelistItems.jctvalvelistLossValue, _
                     jctvalvelistItems.jctvalvelistLossConstants, _
                     jctvalvelistItems.jctvalvelistRefDensity, _
                     jctvalvelistItems.jctvalvelistLossValue2, _
                     jctvalvelistItems.jctvalvelistLossValue3, _
                     jctvalvelistItems.jctvalvelistDarby3KLossType

                        With Me
                            .LossType = CopyJct.LossType

                            .PressureType = CopyJct.PressureType
                            .FlowType = CopyJct.FlowType
                            .PressureUnits = CopyJct.PressureUnits
                            .FlowUnits = CopyJct.FlowUnits

                            .MaxGraphX = CopyJct.MaxGraphX
                            .CvKvFromTable = CopyJct.CvKvFromTable

                            ' PctOpen and ValveSource are also copied by their own rows further
                            ' down, so checking either of those rows alone copies just that value.
                            .PctOpen = CopyJct.PctOpen
                            .ValveSource = CopyJct.ValveSource

                            .AddLossID = CopyJct.AddLossID
                            .AddLossIndex = CopyJct.AddLossIndex

                            .CurveFitType = CopyJct.CurveFitType
                            .NumCurveFitConsts = CopyJct.NumCurveFitConsts

                            ' Only the first NumCurveFitConsts entries are copied into the
                            ' internal array. Entries past that count keep whatever this valve
                            ' held before. With a count of 0 the loop does not run.
                            For ConstCtr = 0 To .NumCurveFitConsts - 1
                                .mvarCurveFitConstant(ConstCtr) = CopyJct.CurveFitConstant(ConstCtr)
                            Next
                            .Darby3KLossType = CopyJct.Darby3KLossType
                            .EquivLengthLossType = CopyJct.EquivLengthLossType

                            .LossValueUser = CopyJct.LossValueUser
                            .LossValueUser2 = CopyJct.LossValueUser2
                            .LossValueUser3 = CopyJct.LossValueUser3

                            ' Reference density settings are kept only when the copied loss type
                            ' is ResistanceCurve. Any other loss type resets the type to
                            ' NoCorrection and the units to "None".
                            Select Case .LossType

                                Case LossTypes.ResistanceCurve

                                    .RefDensityType = CopyJct.RefDensityType
                                    .RefDensityUserValue = CopyJct.RefDensityUserValue
                                    .RefDensityUserUnits = CopyJct.RefDensityUserUnits

                                Case Else 'Return to default

                                    .RefDensityType = refdensityEnum.NoCorrection
                                    .RefDensityUserUnits = "None"
                            End Select

                            ' The raw data file name lives on the parent junction, found through
                            ' ParentJctIndex, not on the valve object.
                            ParentJct = GlobalMod.JctObj(.ParentJctIndex)
                            With ParentJct

                                ' References change only when the names differ. The old name is
                                ' released under the parent's number and current scenario before
                                ' the new one is registered, so the parent never holds two names.
                                If .RawDataFileName <> SourceJct.RawDataFileName Then

                                    If Not EmptyString(.RawDataFileName) Then COMPDATA.RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, COMPDATA.ScenarioMgr.CurrentNumber)

                                    .RawDataFileName = SourceJct.RawDataFileName
                                    If Not EmptyString(.RawDataFileName) Then
                                        NewRawDataIndex = COMPDATA.RawDataManager.AddRawDataReference(.RawDataFileName, .Number, COMPDATA.ScenarioMgr.CurrentNumber, 1)
                                        ' As in UpdateRawDataRefs, an index of 0 from the manager
                                        ' means registration failed, and the name becomes "None"
                                        ' instead of the source's name.
                                        If NewRawDataIndex = 0 Then
                                            .RawDataFileName = "None"
                                        End If
                                    End If
                                End If
                            End With


                        End With

                    Case jctvalvelistItems.jctvalvelistOpenPct

                        'NOTE: LOSS DATA COMES IN ON LOSSVALUE TAB

                        With Me

                            ' Existing open-percent data is cleared first, so nothing from this
                            ' valve is left beside the copied entries. The copy goes into the
                            ' internal field mvarOpenPctInfo and reads the source through its
                            ' OpenPctInfo property.
                            .ClearAllOpenPctData(False)
                            .mvarOpenPctInfo.CopyMeFrom(CopyJct.OpenPctInfo)
                            .OpenPctProfile = CopyJct.OpenPctProfile

                        End With

                    Case jctvalvelistItems.jctvalvelistBaseArea

                        With Me
                            .BaseAreaType = CopyJct.BaseAreaType
                            .BaseAreaValue = CopyJct.BaseAreaValue
                            .BaseAreaUnits = CopyJct.BaseAreaUnits
                        End With

                    Case jctvalvelistItems.jctvalvelistExitPressure

                        'NOTE: specific to Valves
                        With Me
                            ' ExitType is set by both the exit pressure row and the exit
                            ' temperature row. Both take it from the same source, so checking both
                            ' rows gives the same value.
                            .ExitType = SourceJct.JValve.ExitType
                            .BackPressureType = SourceJct.JValve.BackPressureType
                            .BackPressure = SourceJct.JValve.BackPressure
                            ' Unit strings are trimmed of leading and trailing spaces when copied.
                            .BackPressureUnits = SourceJct.JValve.BackPressureUnits.Trim
                        End With

                    Case jctvalvelistItems.jctvalvelistExitTemperature

                        'NOTE: specific to Valves
                        With Me
                            .ExitType = SourceJct.JValve.ExitType
                            .BackTemperature = SourceJct.JValve.BackTemperature
                            .BackTemperatureUnits = SourceJct.JValve.BackTemperatureUnits.Trim
                        End With

                    Case jctvalvelistItems.jctvalvelistCdA

                        'NOTE: specific to Valves
                        With Me
                            .RestrictedArea = SourceJct.JValve.RestrictedArea
                            .RestrictedAreaUnits = SourceJct.JValve.RestrictedAreaUnits.Trim
                        End With

                    Case jctvalvelistItems.jctvalvelistFD

                        'NOTE: specific to Valves
                        With Me
                            .FD = SourceJct.JValve.FD
                        End With

                    Case jctvalvelistItems.jctvalvelistFL

                        'NOTE: specific to Valves
                        With Me
                            .FL = SourceJct.JValve.FL
                        End With

                    Case jctvalvelistItems.jctvalvelistID

                        'NOTE: specific to Valves
                        With Me
                            .ID = SourceJct.JValve.ID
                            .IDUnits = SourceJct.JValve.IDUnits
                        End With

                    Case jctvalvelistItems.jctvalvelistXT

                        'NOTE: specific to Valves
                        With Me
                            'copy over XT user value
                            .XTUser = SourceJct.JValve.XTUser
                        End With

                    Case jctvalvelistItems.jctvalvelistOpenPctValue

                        'NOTE: specific to Valves
                        With Me
                            .PctOpen = SourceJct.JValve.PctOpen
                        End With

                    Case jctvalvelistItems.jctvalvelistLossMultipliers

                        'NOTE: specific to Valves
                        With Me
                            ' The order matters: clear, then copy, then SetLossMultDiamUnitFactor,
                            ' which runs only after the new multipliers are in place.
                            .ClearAllLossMultipliers(False)
                            .mvarLossMultipliers.CopyMeFrom(CopyJct.LossMultipliers)
                            .SetLossMultDiamUnitFactor()

                        End With
                    Case jctvalvelistItems.jctvalvelistValveSource

                        With Me
                            ' The copied ValveSource picks how the loss identity fields are
                            ' filled. Handbook copies AddLossID and AddLossIndex and forces
                            ' LossType to KConstant. Equivalent length zeroes them and derives
                            ' loss values. Any other source only zeroes them.
                            .ValveSource = CopyJct.ValveSource

                            Select Case .ValveSource

                                Case valveSourceEnum.valveSourceHandbook

                                    .AddLossID = CopyJct.AddLossID
                                    .AddLossIndex = CopyJct.AddLossIndex
                                    .LossType = LossTypes.KConstant

                                Case valveSourceEnum.valveSourceEquivLength

                                    .AddLossID = 0
                                    .AddLossIndex = 0
                                    .LossType = CopyJct.LossType
                                    .EquivLengthLossType = CopyJct.EquivLengthLossType

                                    Dim UpstreamPipeIndex As Integer
                                    Dim EquivLengthLossTypeIndex As Integer

                                    'get the first upstream pipe, if there is one
                                    UpstreamPipeIndex = JctObj(.ParentJctIndex).GetUpstreamPipeIndex 'assume just for now only one pipe per valve (checked in the validation)

                                    ' The table index is the valve's own equivalent length loss type
                                    ' converted to an integer.
                                    EquivLengthLossTypeIndex = CInt(.EquivLengthLossType)

                                    ' With the user equivalent-length type the two user loss
                                    ' values are copied straight from the source, and no lookup is
                                    ' done.
                                    If .EquivLengthLossType = equivLengthLossTypeValveEnum.valveEquivLengthLossTypeUser Then

                                        .mvarUserLossValue = CopyJct.mvarUserLossValue
                                        .mvarUserLossValue2 = CopyJct.mvarUserLossValue2


                                    Else

                                        Dim QpassedValue1 As Single
                                        Dim QpassedValue2 As Single

                                        ' The pipe's inside diameter in feet, reduced for the
                                        ' solver, is multiplied by 12 before the call; for example
                                        ' 0.5 ft is passed as 6.0. When RoughnessType is 3 the
                                        ' pipe's own Roughness is passed, and otherwise the
                                        ' constant 120.
                                        If UpstreamPipeIndex > 0 Then
                                            If PipeObj(UpstreamPipeIndex).RoughnessType = 3 Then

                                                JUNCTION.EquivLengthLossTypeValues_Valves(COMPDATA.SystemData.AltLossFactorMethod, _
                                                                                          EquivLengthLossTypeIndex, _
                                                                                          PipeObj(UpstreamPipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) * 12.0, _
                                                                                          QpassedValue1, QpassedValue2, _
                                                                                          PipeObj(UpstreamPipeIndex).Roughness)

                                            Else
                                                JUNCTION.EquivLengthLossTypeValues_Valves(COMPDATA.SystemData.AltLossFactorMethod, _
                                                                                          EquivLengthLossTypeIndex, _
                                                                                          PipeObj(UpstreamPipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) * 12.0, _
                                                                                          QpassedValue1, QpassedValue2, _
                                                                                          120)
                                            End If
                                            ' A negative first output is read as a failed lookup.
                                            ' Both user loss values are then set to -1.0 instead
                                            ' of taking the outputs.
                                            If QpassedValue1 < 0 Then 'check for error
                                                .mvarUserLossValue = -1.0
                                                .mvarUserLossValue2 = -1.0

                                            Else
                                                .mvarUserLossValue = QpassedValue1
                                                .mvarUserLossValue2 = QpassedValue2

                                            End If
                                        Else

                                            ' Without an upstream pipe no lookup is possible, and
                                            ' both values get the same -1.0 that a failed lookup
                                            ' gives.
                                            .mvarUserLossValue = -1.0
                                            .mvarUserLossValue2 = -1.0

                                        End If
                                    End If

                                Case Else

                                    ' Sources other than handbook and equivalent length clear the
                                    ' loss identity fields, but LossType is not changed.
                                    .AddLossID = 0
                                    .AddLossIndex = 0

                            End Select

                        End With
                    Case jctvalvelistItems.jctvalvelistFirstTransientData


                        ' A copy is refused when the loss types differ, unless the source's first
                        ' transient Y units read "Percent". For example, this valve KConstant and
                        ' source CvConstant with "Percent" units: the copy goes ahead. With other
                        ' units it is refused. If a checked loss-model row appears higher in the
                        ' grid, LossType has already been copied and the types match here.
                        If (Me.LossType <> CopyJct.LossType) And Not (CopyJct.TransientData(0).YUnits(PressureFlowUnitsOptions.KeepPF) = "Percent") Then

                            '********************************
                            '*** CHECK FOR DIFFERENT LOSS MODEL TYPE, AND AVOID ***


                            If Me.LossType = LossTypes.CvConstant Then
                                LossTypeString1 = "Cv Constant"
                            ElseIf Me.LossType = LossTypes.KvConstant Then
                                LossTypeString1 = "Kv Constant"
                            ElseIf Me.LossType = LossTypes.KConstant Then
                                LossTypeString1 = "K Constant"
                            ElseIf Me.LossType = LossTypes.KVariable Then
                                LossTypeString1 = "K Variable"
                            ElseIf Me.LossType = LossTypes.ResistanceCurve Then
                                LossTypeString1 = "Resistance Curve"
                            End If

                            If CopyJct.LossType = LossTypes.CvConstant Then
                                LossTypeString2 = "Cv Constant"
                            ElseIf CopyJct.LossType = LossTypes.KvConstant Then
                                LossTypeString2 = "Kv Constant"
                            ElseIf CopyJct.LossType = LossTypes.KConstant Then
                                LossTypeString2 = "K Constant"
                            End If

                            ' The three messages go into the parent junction's error array under
                            ' its J number. This valve's transient data is left as it was.
                            With JctObj(Me.ParentJctIndex)

                                .AddStringToErrorArray("Junction J" & ToSTR(JctObj(Me.ParentJctIndex).Number) & " - New Valve transient Loss Model (" & LossTypeString2 & ") does not match original Valve Loss Model (" & LossTypeString1 & ").")
                                .AddStringToErrorArray("  -- Set the transient Loss Model for J" & ToSTR(JctObj(Me.ParentJctIndex).Number) & " by selecting the correct Valve Loss Model")
                                .AddStringToErrorArray("  -- on the Loss Model tab, or by applying changes to the J" & ToSTR(JctObj(Me.ParentJctIndex).Number) & " Loss Model.")

                            End With

                            ' True tells the caller that at least one transient copy was refused.
                            ' The loop still goes on to the remaining rows.
                            CopyJctTypeDataFromGrid = True

                        Else '************************************
                            With Me
                                ' Slot 0 is cleared before the copy so no old points remain.
                                ' PctDependentValues is copied by both transient slots, so the
                                ' slot handled last sets it.
                                .ClearAllTransientData(0, False, 1)
                                .TransientData(0).CopyMeFrom(CopyJct.TransientData(0))
                                .PctDependentValues = CopyJct.PctDependentValues
                            End With

                        End If

                    Case jctvalvelistItems.jctvalvelistSecondTransientData

                        'check for attempted pasting of transient data to an incompatible Loss Model type that would cause an error when trying
                        'to calculate the loss
                        '*****************************
                        If (Me.LossType <> CopyJct.LossType) And Not (CopyJct.TransientData(1).YUnits(PressureFlowUnitsOptions.KeepPF) = "Percent") Then

                            '********************************
                            '*** CHECK FOR DIFFERENT LOSS MODEL TYPE, AND AVOID ***


                            If Me.LossType = LossTypes.CvConstant Then
                                LossTypeString1 = "Cv Constant"
                            ElseIf Me.LossType = LossTypes.KvConstant Then
                                LossTypeString1 = "Kv Constant"
                            ElseIf Me.LossType = LossTypes.KConstant Then
                                LossTypeString1 = "K Constant"
                            ElseIf Me.LossType = LossTypes.KVariable Then
                                LossTypeString1 = "K Variable"
                            ElseIf Me.LossType = LossTypes.ResistanceCurve Then
                                LossTypeString1 = "Resistance Curve"
                            End If

                            If CopyJct.LossType = LossTypes.CvConstant Then
                                LossTypeString2 = "Cv Constant"
                            ElseIf CopyJct.LossType = LossTypes.KvConstant Then
                                LossTypeString2 = "Kv Constant"
                            ElseIf CopyJct.LossType = LossTypes.KConstant Then
                                LossTypeString2 = "K Constant"
                            End If

                            With JctObj(Me.ParentJctIndex)

                                .AddStringToErrorArray("Junction J" & ToSTR(JctObj(Me.ParentJctIndex).Number) & " - New Valve transient Loss Model (" & LossTypeString2 & ") does not match original Valve Loss Model (" & LossTypeString1 & ").")
                                .AddStringToErrorArray("  -- Set the transient Loss Model for J" & ToSTR(JctObj(Me.ParentJctIndex).Number) & " by selecting the correct Valve Loss Model")
                                .AddStringToErrorArray("  -- on the Loss Model tab, or by applying changes to the J" & ToSTR(JctObj(Me.ParentJctIndex).Number) & " Loss Model.")

                            End With

                            CopyJctTypeDataFromGrid = True

                        Else '************************************
                            With Me
                                ' Slot 1 is cleared and replaced without touching slot 0, so the
                                ' two transient slots can be taken from the source separately.
                                .ClearAllTransientData(1, False, 1)

                                .TransientData(1).CopyMeFrom(CopyJct.TransientData(1))
                                .PctDependentValues = CopyJct.PctDependentValues
                            End With

                        End If

                    Case jctvalvelistItems.jctvalvelistTransientSpecialCondition

                        Me.TransientSpecialCondition = CopyJct.TransientSpecialCondition

                    Case jctvalvelistItems.jctvalvelistRepeatTransient


                        ' Both repeat flags are copied together under one row; there is no
                        ' separate row for each slot.
                        Me.RepeatTransient(0) = CopyJct.RepeatTransient(0)
                        Me.RepeatTransient(1) = CopyJct.RepeatTransient(1)

                    Case jctvalvelistItems.jctvalvelistAbsoluteTime

                        Me.AbsoluteTime = CopyJct.AbsoluteTime

                    Case jctvalvelistItems.jctvalvelistFirstEvent

                        ' All eight attributes of event 0 are copied together, so the condition
                        ' stays consistent; copying only some could pair one object's location
                        ' with another's operator.
                        Me.EventParameter(0) = CopyJct.EventParameter(0)
                        Me.EventOperator(0) = CopyJct.EventOperator(0)
                        Me.EventValue(0) = CopyJct.EventValue(0)
                        Me.EventValueUnits(0) = CopyJct.EventValueUnits(0)
                        Me.EventFirstLocation(0) = CopyJct.EventFirstLocation(0)
                        Me.EventFirstObject(0) = CopyJct.EventFirstObject(0)
                        Me.EventSecondLocation(0) = CopyJct.EventSecondLocation(0)
                        Me.EventSecondObject(0) = CopyJct.EventSecondObject(0)

                    Case jctvalvelistItems.jctvalvelistSecondEvent

                        ' The same eight attributes, copied for event 1 only.
                        Me.EventParameter(1) = CopyJct.EventParameter(1)
                        Me.EventOperator(1) = CopyJct.EventOperator(1)
                        Me.EventValue(1) = CopyJct.EventValue(1)
                        Me.EventValueUnits(1) = CopyJct.EventValueUnits(1)
                        Me.EventFirstLocation(1) = CopyJct.EventFirstLocation(1)
                        Me.EventFirstObject(1) = CopyJct.EventFirstObject(1)
                        Me.EventSecondLocation(1) = CopyJct.EventSecondLocation(1)
                        Me.EventSecondObject(1) = CopyJct.EventSecondObject(1)

                    Case jctvalvelistItems.jctvalvelistGrove

                        Me.GroveFlexflowUsed = CopyJct.GroveFlexflowUsed

                End Select


            End If

        Next

        ' This releases only the local reference; the source valve is not changed.
        CopyJct = Nothing
        ' LoadFlag is set False here, whatever it was on entry, so CalcBaseArea and
        ' UpdateLossFactor run with the flag cleared. The saved value is restored after them.
        LoadFlag = False

        ' The base area and loss factor are recomputed once, after the loop, so they see the final
        ' copied values from all rows and not partial states.
        Call CalcBaseArea()
        'compute the current loss factor
        With Me
            .UpdateLossFactor(diaChangeEnum.diaInput)
        End With

        ' The caller's LoadFlag state, saved on entry, is put back. A caller that was already
        ' loading still sees True after this returns.
        Me.LoadFlag = OldLock

    End Function

End Class
