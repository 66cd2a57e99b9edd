' Part of the pump junction class that links a pump to a partner pump at a takeoff, helps the
' pump's edit grid and names transient grid columns. SyncTakeoffPumps first calls
' ClearPumpLinksForTakeoff for both pump numbers, then points the two pumps at each other by
' junction number, with -1 meaning no link. Unless only links are requested, it then copies this
' pump's settings onto the partner and finishes with DoFinalJctSpecXfer. The edit-grid helpers
' depend on jctpumplistItems values being stored in the grid's RowData. GetIndexForGridItem finds
' a row by that value, and SetGlobalEditGridDependents uses it to keep two checkbox rows equal.
Option Strict Off
Option Explicit On
Imports MatLibArrow8V

Partial Friend Class CJctPump



'Angle-varying PD-specific data

Structure PDAccHeadItem
    ''' <summary>
    ''' Tag number of a pipe; PDAccHead holds the Single value kept for that pipe.
    ''' </summary>
    Dim PipeTag As Integer
    Dim PDAccHead As Single
End Structure



''' <summary>
''' Row identifiers stored in the pump edit grid's RowData and read back with CType in
''' SetGlobalEditGridDependents. The values run one after another from 101 to 196, so an existing
''' member should not be renumbered: rows that already hold a number would then match a different
''' item.
''' </summary>
Private Enum jctpumplistItems
    jctpumplistSpecialCondition = 101
    jctpumplistPumpType = 102
    jctpumplistCurrentConfig = 103
    jctpumplistAllConfigs = 104
    jctpumplistDesignFlow = 105
    jctpumplistSpeed = 106
    jctpumpListControlType = 107
    jctpumplistViscCorrect = 108
    jctpumplistMaxEfficiency = 109
    jctpumplistThermalPercent = 110
    jctpumplistSealDrag = 111
    jctpumplistShaftSize = 112
    jctpumplistMaxMinImpellerDia = 113
    jctpumplistRefDensity = 114
    jctpumplistOptFlag = 115
    jctpumplistOptPumpList = 116
    jctpumplistOptConstraint = 117
    jctpumplistCurveParams = 118
    jctpumplistPumpConstants = 119
    jctpumplistNPSHConstants = 120
    jctpumplistEffCurveConstants = 121
    jctpumplistNPSHAffinityExp = 122
    jctpumplistRunoutFlow = 123
    jctpumplistPolyConst = 124
    jctpumplistRempoteJct = 125
    jctpumplistOptLink = 126
    jctpumplistNPSHRefElev = 127
    jctpumplistNomEfficiency = 128
    jctpumplistNomNPSH = 129
    ''' <summary>
    ''' The _DEAD members keep 130 through 138 taken, so that the members after them keep their
    ''' numbers.
    ''' </summary>
    jctpumplistCostDBDesc_DEAD = 130
    jctpumplistCostFractionOperation_DEAD = 131
    jctpumplistCostFractionMaterial_DEAD = 132
    jctpumplistCostFractionInstallation_DEAD = 133
    jctpumplistCostFractionMaintenance_DEAD = 134

    jctpumplistCostGroupMaterial_DEAD = 135
    jctpumplistCostGroupInstallation_DEAD = 136
    jctpumplistCostGroupMaintenance_DEAD = 137
    jctpumplistCostGroupOperation_DEAD = 138



    ''' <summary>
    ''' Numbering continues at 139, straight after the last _DEAD value.
    ''' </summary>
    jctpumplistMotorVFDEff = 139
    jctpumplistNumParallelPumps = 140
    jctpumplistImpellerRatio = 141
    jctpumplistFirstTransientData = 142
    jctpumplistSecondTransientData = 143
    jctpumplistPctValues = 144
    jctpumplistTransientSpecialCondition = 145
    jctpumplistRepeatTransient = 146
    jctpumplistAbsoluteTime = 147
    jctpumplistFirstEvent = 148
    jctpumplistSecondEvent = 149
    jctpumplistCheckValve = 150
    jctpumplistStagStaticRise = 151
    jctpumpListControlSetting = 152
    jctpumplistRatedPumpSpeedRPM = 153
    jctpumplistSlurryDeRate = 154
    jctpumplistSlurryEffDeRate = 155
    jctpumplistSubmergedPump = 156
    jctpumplistPeriodic = 157
    jctpumplistChoppedSine = 158
    jctpumplistFrequency = 159
    jctpumplistAmplitude = 160
    jctpumplistInertia = 161

    jctpumplistRatedSpeed = 162
    jctpumplistTransientModel = 163
    jctpumplistFourQuadData = 164
    jctpumplistBackwardsRotation = 165
    jctpumplistUserPumpCH = 166
    jctpumplistUserPumpCQ = 167
    jctpumplistUserPumpCE = 168
    jctpumplistFourQuadRatedConditions = 169
    jctpumplistSubmergedPumpPressure = 170
    jctpumplistSubmergedPumpTemperature = 171
    jctpumplistPORSource = 172
    jctpumplistPORUpper = 173
    jctpumplistPORLower = 174
    jctpumplistAORSource = 175
    jctpumplistAORLowFull = 176
    jctpumplistAORLowMin = 177
    jctpumplistAORHighFull = 178
    jctpumplistAORHighMin = 179
    jctpumplistAORFlowUnits = 180
    jctpumplistMinSpeed = 181
    jctpumplistPipeGroup = 182
    jctpumplistPumpCategory = 183
    jctpumplistPumpBleedLinking = 184
    jctpumplistPDPumpAccHead = 185
    jctpumplistReverseFlowAllowed = 186
    jctpumplistPerformanceCurveUsed = 187
    jctpumplistTransientType = 188
    jctpumplistPDFlowRateType = 189
    jctpumplistPDNumHeads = 190
    jctpumplistPDSpeedRPM = 191
    jctpumplistPDBore = 192
    jctpumplistPDStroke = 193
    jctpumplistPDRodLength = 194
    jctpumplistPDPeriodicData = 195

    jctpumplistRefInletConditions = 196

End Enum

''' <summary>
''' Asks the parent junction for the name of its max cost group for the given cost type, then looks
''' that name up among the workspace groups of the matching pump cost group type. Returns 0 when the
''' name is empty, when the cost type has no case here, or when any step throws.
''' </summary>
Friend Function GetMaxCostGroupIndex(ByVal LocalCostType As optobjCostTypeEnum) As Integer

    Dim retval As Integer
    Dim CostGroupName As String

    Try

        retval = 0

        ' If ParentJctIndex is out of range for JctObj, the exception is caught and 0 is returned.
        CostGroupName = JctObj(ParentJctIndex).GetMaxCostGroup(LocalCostType)

        If Not EmptyString(CostGroupName) Then
            ' The operation cost type has no case, so it keeps retval = 0 even when a group name
            ' exists.
            Select Case LocalCostType
                Case optobjCostTypeEnum.optobjCostTypeMaterial
                    retval = WkspGroups.GetGroupNameIndex(CostGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                Case optobjCostTypeEnum.optobjCostTypeInstallation
                    retval = WkspGroups.GetGroupNameIndex(CostGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                Case optobjCostTypeEnum.optobjCostTypeMaintenance
                    retval = WkspGroups.GetGroupNameIndex(CostGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
            End Select
        End If

        Return retval

    Catch ex As Exception

        Return 0

    End Try

End Function

''' <summary>
''' Links are held as junction numbers, not array indexes. After the call, for UpstreamOfTakeoff or
''' DownStreamOfTakeoff, this pump and the linked pump point at each other in opposite directions.
''' For any other TakeoffConfig value, neither pump points at the other. The optional copy step then
''' makes the linked pump a parallel pump with this pump's settings.
''' </summary>
Public Sub SyncTakeoffPumps(ByRef TakeoffConfig As pumptakeoffConfig, ByRef LocalFormJctObj As CJctCommon, _
    ByRef LinkedPumpNumber As Integer, Optional ByVal UpdateLinksOnly As Boolean = False)

    '----------------------------------------------------------
    '   Purpose -- once pump takeoff direction is determined,
    '       use this to sync linked pumps.  This can reorient
    '       the linked pump's config, but it will not introduce
    '       a new linked pump.
    '----------------------------------------------------------

    Dim THJctIndex, LinkedJctIndex, Index As Integer
    Dim THJctNumber As Integer

    ' Clearing runs before the LinkedPumpNumber check, so a call with no linked pump still drops
    ' every link that pointed at this pump. Clearing the linked number as well removes this pump's
    ' own old link to it.
    THJctNumber = LocalFormJctObj.Number
    ClearPumpLinksForTakeoff(THJctNumber)
    ClearPumpLinksForTakeoff(LinkedPumpNumber)

    If LinkedPumpNumber <= 0 Then
        'No pump is linked to this one, just return
        Exit Sub
    End If

    THJctIndex = JctIndexFromTag(THJctNumber)
    LinkedJctIndex = JctIndexFromTag(LinkedPumpNumber)

    ' Upstream case: this pump's downstream link is the partner and the partner's upstream link is
    ' this pump. The downstream case mirrors it. The unused side is set to -1.
    Select Case TakeoffConfig
        Case pumptakeoffConfig.UpstreamOfTakeoff
            Me.UpstreamJctForTakeoffCalcs = -1
            Me.DownstreamJctForTakeoffCalcs = LinkedPumpNumber
            With JctObj(LinkedJctIndex).JPump
                .UpstreamJctForTakeoffCalcs = THJctNumber
                .DownstreamJctForTakeoffCalcs = -1
            End With
        Case pumptakeoffConfig.DownStreamOfTakeoff
            Me.UpstreamJctForTakeoffCalcs = LinkedPumpNumber
            Me.DownstreamJctForTakeoffCalcs = -1
            With JctObj(LinkedJctIndex).JPump
                .UpstreamJctForTakeoffCalcs = -1
                .DownstreamJctForTakeoffCalcs = THJctNumber
            End With
    End Select

    ' With UpdateLinksOnly True, only the link fields above change and DoFinalJctSpecXfer is not
    ' called.
    If Not UpdateLinksOnly Then

        With JctObj(LinkedJctIndex).JPump
            ' NOTE: currently branch pumps can only be parallel pumps (category = parallel pump)
            If .PumpCategory <> 2 Then .PumpCategory = 2

            ' Only the pump type is copied. For a nonzero type, the linked pump's configurations
            ' are cleared rather than copied from this pump.
            .PumpType = Me.PumpType
            If .PumpType <> 0 Then .ClearConfigs()

            ' These are junction-level fields on JctObj, not pump fields. The partner takes this
            ' junction's elevation and special condition, with the outlet elevation reset to zero
            ' and second elevation turned off.
            With JctObj(LinkedJctIndex)
                .Elevation = LocalFormJctObj.Elevation
                .ElevationUnits = LocalFormJctObj.ElevationUnits
                .ElevationOut = 0.0#

                .SecondElevationUsed = 0

                .SpecialCondition = LocalFormJctObj.SpecialCondition
            End With

            .Stagnation = LocalFormJctObj.JPump.Stagnation
            .PressureType = LocalFormJctObj.JPump.PressureType
            .PressureUnits = LocalFormJctObj.JPump.PressureUnits
            .FlowType = LocalFormJctObj.JPump.FlowType
            .FlowUnits = LocalFormJctObj.JPump.FlowUnits
            .PowerType = LocalFormJctObj.JPump.PowerType
            .PowerUnits = LocalFormJctObj.JPump.PowerUnits
            .Speed = LocalFormJctObj.JPump.Speed
            .PumpState = LocalFormJctObj.JPump.PumpState
            .ImpellerData = LocalFormJctObj.JPump.ImpellerData
            .IntegralCheckValve = LocalFormJctObj.JPump.IntegralCheckValve
            .ControlType = LocalFormJctObj.JPump.ControlType
            .ControlValue = LocalFormJctObj.JPump.ControlValue
            .ControlUnits = LocalFormJctObj.JPump.ControlUnits
            .ControlIfExceeded = LocalFormJctObj.JPump.ControlIfExceeded
            .ControlPressureStagnation = LocalFormJctObj.JPump.ControlPressureStagnation
            .ViscosityCorrection = LocalFormJctObj.JPump.ViscosityCorrection
            .ThermalEffType = LocalFormJctObj.JPump.ThermalEffType
            .ThermalPercentage = LocalFormJctObj.JPump.ThermalPercentage
            .ThermalPercentageUnits = LocalFormJctObj.JPump.ThermalPercentageUnits
            .NPSHRefElevation = LocalFormJctObj.JPump.NPSHRefElevation

            ' The efficiency data are cleared first and then loaded through CopyMeFrom on the
            ' linked pump's backing fields, rather than by assigning the public properties.
            .ClearAllMotorAndVFDEffData(False)
            .mvarMotorEfficiency.CopyMeFrom(LocalFormJctObj.JPump.MotorEfficiency)
            .mvarVFDEfficiency.CopyMeFrom(LocalFormJctObj.JPump.VFDEfficiency)

            .PctDependentValues = LocalFormJctObj.JPump.PctDependentValues
            .TransientSpecialCondition = LocalFormJctObj.JPump.TransientSpecialCondition

            ' RepeatTransient, like the event arrays below, has two slots, index 0 and index 1.
            .RepeatTransient(0) = LocalFormJctObj.JPump.RepeatTransient(0)
            .RepeatTransient(1) = LocalFormJctObj.JPump.RepeatTransient(1)

            .AbsoluteTime = LocalFormJctObj.JPump.AbsoluteTime
            ' For each of the two event slots, the event parameters, operators, values, units and
            ' locations are copied. The slot's transient data is cleared before being loaded
            ' through CopyMeFrom, the same pattern as the efficiency data.
            For Index = 0 To 1
                .mvarEventParameter(Index) = LocalFormJctObj.JPump.EventParameter(Index)
                .mvarEventOperator(Index) = LocalFormJctObj.JPump.EventOperator(Index)
                .mvarEventValue(Index) = LocalFormJctObj.JPump.EventValue(Index)
                .mvarEventValueUnits(Index) = LocalFormJctObj.JPump.EventValueUnits(Index)
                .mvarEventFirstLocation(Index) = LocalFormJctObj.JPump.EventFirstLocation(Index)
                .mvarEventFirstObject(Index) = LocalFormJctObj.JPump.EventFirstObject(Index)
                .mvarEventSecondLocation(Index) = LocalFormJctObj.JPump.EventSecondLocation(Index)
                .mvarEventSecondObject(Index) = LocalFormJctObj.JPump.EventSecondObject(Index)

                .ClearAllTransientData(Index, False)
                .mvarTransientData(Index).CopyMeFrom(LocalFormJctObj.JPump.TransientData(Index))
            Next Index

            .SubmergedPump = LocalFormJctObj.JPump.SubmergedPump
            .TransientModel = LocalFormJctObj.JPump.TransientModel
            .Inertia = LocalFormJctObj.JPump.Inertia
            .InertiaUnits = LocalFormJctObj.JPump.InertiaUnits
            .RatedSpeed = LocalFormJctObj.JPump.RatedSpeed
            .FourQuadSource = LocalFormJctObj.JPump.FourQuadSource
            .NumAngleIncr = LocalFormJctObj.JPump.NumAngleIncr
            .FourQuadDataAngleType = LocalFormJctObj.JPump.FourQuadDataAngleType
            ' FourQuadData is loaded into the linked pump's existing object through CopyMeFrom
            ' instead of being reassigned.
            .FourQuadData.CopyMeFrom(LocalFormJctObj.JPump.FourQuadData)
            .FourQuadRatedConditions = LocalFormJctObj.JPump.FourQuadRatedConditions


            ' These are the inputs used for the inertia estimate, copied together with their
            ' units.
            .InertiaEstimate_RatedSpeed = LocalFormJctObj.JPump.InertiaEstimate_RatedSpeed
            .InertiaEstimate_RatedHead = LocalFormJctObj.JPump.InertiaEstimate_RatedHead
            .InertiaEstimate_RatedHeadUnits = LocalFormJctObj.JPump.InertiaEstimate_RatedHeadUnits
            .InertiaEstimate_RatedFlow = LocalFormJctObj.JPump.InertiaEstimate_RatedFlow
            .InertiaEstimate_RatedFlowUnits = LocalFormJctObj.JPump.InertiaEstimate_RatedFlowUnits
            .InertiaEstimate_RatedEff = LocalFormJctObj.JPump.InertiaEstimate_RatedEff
            .InertiaEstimate_RatedEffUnits = LocalFormJctObj.JPump.InertiaEstimate_RatedEffUnits
            .InertiaEstimate_FluidDensity = LocalFormJctObj.JPump.InertiaEstimate_FluidDensity
            .InertiaEstimate_FluidDensityUnits = LocalFormJctObj.JPump.InertiaEstimate_FluidDensityUnits
            .InertiaEstimate_UseSystemProperties = LocalFormJctObj.JPump.InertiaEstimate_UseSystemProperties


        End With

        ' Runs on the linked junction's index once every field has been copied, so it sees the
        ' finished settings.
        Call DoFinalJctSpecXfer(LinkedJctIndex)

    End If

End Sub

''' <summary>
''' Scans pumps 1 through NumberOfComponentTypes(17) in JctPump. Any upstream or downstream takeoff
''' link equal to PumpNumber is reset to -1, and links to other pumps are left alone. PumpNumber is
''' passed ByRef but is not changed.
''' </summary>
Public Sub ClearPumpLinksForTakeoff(ByRef PumpNumber As Integer)

    Dim JctNdx, ExPumpNdx As Integer

    JctNdx = 0

    For ExPumpNdx = 1 To NumberOfComponentTypes(17)

        JctNdx = 0

        With JctPump(ExPumpNdx).JPump
            If .UpstreamJctForTakeoffCalcs = PumpNumber Then
                .UpstreamJctForTakeoffCalcs = -1
            End If
            If .DownstreamJctForTakeoffCalcs = PumpNumber Then
                .DownstreamJctForTakeoffCalcs = -1
            End If
        End With
    Next ExPumpNdx

End Sub

''' <summary>
''' Returns the first row whose RowData equals ItemID. When no row matches, the function returns the
''' Integer default 0, which is also a valid row. Callers therefore check RowData at the returned
''' row: if the item is absent, 0 comes back, RowData(0) differs from ItemID, and the caller can
''' tell it was not found.
''' </summary>
Public Function GetIndexForGridItem(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef ItemID As Integer) As Integer

    Dim Row As Integer

    With GEGrid

        For Row = 0 To .Rows - 1

            If .RowData(Row) = ItemID Then
                GetIndexForGridItem = Row
                Exit For
            End If

        Next Row

    End With

End Function

''' <summary>
''' Only the PerformanceCurveUsed row and the TransientType row are handled. When either is toggled,
''' the other row's checkbox in the same column gets the same checked state, so the two stay equal.
''' Edits on any other row do nothing.
''' </summary>
Public Sub SetGlobalEditGridDependents(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, _
    ByRef GridRow As Integer, ByRef GridCol As Integer, _
    ByVal BoxChecked As C1.Win.C1FlexGrid.Classic.CellCheckedSettings)

    'Handles special situations where the state of a boolean in the pump's edit grid will
    '   disable/enable other rows or require user input in a certain way.

    Dim PumpListOption As jctpumplistItems
    Dim ItemIndex As Integer

    ' The edited row's RowData is converted back to the enum to identify which item was toggled.
    PumpListOption = CType(GEGrid.RowData(GridRow), jctpumplistItems)


    Select Case PumpListOption

        Case jctpumplistItems.jctpumplistPerformanceCurveUsed
            ItemIndex = GetIndexForGridItem(GEGrid, jctpumplistItems.jctpumplistTransientType)
            ' Guards against the not-found result of GetIndexForGridItem, so row 0 is not changed
            ' by mistake.
            If GEGrid.RowData(ItemIndex) <> jctpumplistItems.jctpumplistTransientType Then Exit Sub

        Case jctpumplistItems.jctpumplistTransientType
            ItemIndex = GetIndexForGridItem(GEGrid, jctpumplistItems.jctpumplistPerformanceCurveUsed)
            If GEGrid.RowData(ItemIndex) <> jctpumplistItems.jctpumplistPerformanceCurveUsed Then Exit Sub

        Case Else
            Exit Sub

    End Select

    ' The cell range starts and ends on the same row and column, so exactly one checkbox is set.
    GEGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, ItemIndex, GridCol, ItemIndex, GridCol) = BoxChecked

End Sub

''' <summary>
''' Builds the transient grid's column captions from TransientModel. vbCrLf splits a caption over
''' two lines. Models 1 and 4 give Data Point, Time and one value column. Example: TransientModel 1,
''' PctDependentValues 0, PumpCategory 0, ControlType 3 gives Data Point, Time and Disch. Head. If
''' no inner case matches, only two captions are returned. Any model not listed returns an empty
''' list.
''' </summary>
Private Function GetTransientGridHeaderNames() As Generic.List(Of String)

    Dim ReturnList As New Generic.List(Of String)


    With Me
        Select Case .TransientModel
            Case 1, 4
                ReturnList.Add("Data" & vbCrLf & "Point")
                ReturnList.Add("Time")
                If .PctDependentValues = 0 Then
                    If .PumpCategory = 0 Then
                        Select Case .ControlType
                            Case 0
                                ReturnList.Add("Pump Speed")
                            Case 3
                                ReturnList.Add("Disch. Head")
                            Case 4
                                ReturnList.Add("Disch. Pressure")
                            Case 1
                                ReturnList.Add("Vol. Flow")
                            Case 2
                                ReturnList.Add("Mass Flow")
                            Case 5
                                ReturnList.Add("Suction Head")
                            Case 6
                                ReturnList.Add("Suction Pressure")
                        End Select
                    ElseIf .PumpCategory = 1 Then
                        ' For category 1, a PD_FlowrateType of 1 or 2 takes precedence over
                        ' PumpType. This category gives the same captions whether or not values
                        ' are percentages.
                        If PD_FlowrateType = 1 Or PD_FlowrateType = 2 Then
                            ReturnList.Add("Pump Speed" & vbCrLf & "(Percent)")
                        ElseIf .PumpType = 1 Then
                            ReturnList.Add("Vol. Flow")
                        ElseIf .PumpType = 2 Then
                            ReturnList.Add("Mass Flow")
                        End If
                    End If
                Else
                    ' For category 0 with percentage values, the value column names the same
                    ' controlled quantity as above, expressed as a percent of its steady-state
                    ' value.
                    If .PumpCategory = 0 Then
                        Select Case .ControlType
                            Case 0
                                ReturnList.Add("% Speed of" & vbCrLf & "Steady-State")
                            Case 3
                                ReturnList.Add("% Disch. Head" & vbCrLf & "Steady-State")
                            Case 4
                                ReturnList.Add("% Disch. Pressure" & vbCrLf & "Steady-State")
                            Case 1
                                ReturnList.Add("% Vol. Flow" & vbCrLf & "Steady-State")
                            Case 2
                                ReturnList.Add("% Mass Flow" & vbCrLf & "Steady-State")
                            Case 5
                                ReturnList.Add("% Suction Head" & vbCrLf & "Steady-State")
                            Case 6
                                ReturnList.Add("% Suction Pressure" & vbCrLf & "Steady-State")
                        End Select
                    ElseIf .PumpCategory = 1 Then
                        If PD_FlowrateType = 1 Or PD_FlowrateType = 2 Then
                            ReturnList.Add("Pump Speed" & vbCrLf & "(Percent)")
                        ElseIf .PumpType = 1 Then
                            ReturnList.Add("Vol. Flow")
                        ElseIf .PumpType = 2 Then
                            ReturnList.Add("Mass Flow")
                        End If
                    End If
                End If

            ' Models 5 and 6 pick the speed column from StartupSpeedType and always pair it with a
            ' torque column. A StartupSpeedType outside 0 to 2 leaves only the Data Point caption.
            Case 5, 6
                ReturnList.Add("Data" & vbCrLf & "Point")
                Select Case .StartupSpeedType
                    Case 0
                        ReturnList.Add("Shaft Speed" & vbCrLf & "(rpm)")
                        ReturnList.Add("Motor or Driver" & vbCrLf & "Torque")
                    Case 1
                        ReturnList.Add("Pump Speed" & vbCrLf & "(Percent)")
                        ReturnList.Add("Motor or Driver" & vbCrLf & "Torque")
                    Case 2
                        ReturnList.Add("Motor Speed" & vbCrLf & "(Percent)")
                        ReturnList.Add("Motor or Driver" & vbCrLf & "Torque")
                End Select
            ' Models 2 and 3 always use percent pump speed and torque, with no choice.
            Case 2, 3
                ReturnList.Add("Data" & vbCrLf & "Point")
                ReturnList.Add("Pump Speed" & vbCrLf & "(Percent)")
                ReturnList.Add("Motor or Driver" & vbCrLf & "Torque")


        End Select
    End With

    Return ReturnList

End Function

''' <summary>
''' Backflow is allowed whenever there is no integral check valve. With a check valve, it is allowed
''' only when CloseVelocity is numeric and negative. For example, -0.5 gives True, while 0, any
''' positive value or a non-numeric value gives False.
''' </summary>
Private Function ConfigurationAllowsBackflow() As Boolean

    Dim retval As Boolean

    If IntegralCheckValve Then
        ' IsNumeric is tested before the comparison, so a non-numeric CloseVelocity is never
        ' compared with zero under Option Strict Off.
        If IsNumeric(CloseVelocity) Then
            If CloseVelocity >= 0.0! Then
                retval = False
            Else
                retval = True
            End If
        Else
            retval = False
        End If
    Else
        retval = True
    End If

    Return retval

End Function

End Class
