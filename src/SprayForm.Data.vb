Option Strict Off
Option Explicit On

' The spray form's transfer routines: the reverse of Load_SprayData, written after the sibling
' junction forms (ValveForm, OrificeForm).
Partial Friend Class SprayForm

    ''' <summary>
    ''' Copies the form's controls back into FormJctObj: the common junction data first, then the
    ''' spray's own fields, the pipe K table, the transient and sizing data, raw data, custom data
    ''' and design alerts.
    ''' </summary>
    Private Sub Transfer_Spray_Data(ByVal ChangeTag As Boolean)
        Dim DataSource As GlobalMod.datasourceEnum
        Dim Row As Integer
        Dim CustomString As String
        Dim CustomLabel As String
        Dim aItem As AFTListItem

        If EXE_Mode Then On Error Resume Next

        JUNCTION.XferCommonJctData(Me, ChangeTag)

        With FormJctObj.JSpray

            .ExitPressureType = 1
            If Len(TXT_BackPressure.Text) > 0 Then
                .ExitPressure = CSingle(TXT_BackPressure.Text, False, False)
                .ExitPressureUnits = CMB_BackPressureUnits.Text
            Else
                .ExitPressure = 0
                .ExitPressureUnits = "None"
            End If
            ' The exit temperature is kept only when heat transfer is modeled.
            If IsHeatTransferModeled() Then
                If Len(TXT_BackTemperature.Text) > 0 Then
                    .ExitTemperature = CSingle(TXT_BackTemperature.Text, False, False)
                    .ExitTemperatureUnits = CMB_BackTemperatureUnits.Text
                Else
                    .ExitTemperature = 0
                    .ExitTemperatureUnits = "None"
                End If
            End If

            If OPT_Geometry_SprayNozzle.Checked Then
                .SprayType = JunctionSprayTypeName.JctSprayNozzle
            ElseIf OPT_Geometry_Sparger.Checked Then
                .SprayType = JunctionSprayTypeName.JctSpargerNozzle
            End If

            If OPT_Loss_CdSpray.Checked Then
                .LossType = JunctionLossModelName.JctCdSpray
            ElseIf OPT_Loss_KFireSprinkler.Checked Then
                .LossType = JunctionLossModelName.JctKFireSprinkler
            ElseIf OPT_Loss_ResistanceCurve.Checked Then
                .LossType = JunctionLossModelName.JctSpecifiedCurve
            End If

            ' A curve takes its loss from the curve; a blank loss box is stored as -1.
            If .LossType = JunctionLossModelName.JctSpecifiedCurve Then
                .LossValue = 0
            ElseIf Len(TXT_Loss.Text) > 0 Then
                .LossValue = CSingle(TXT_Loss.Text, False, False)
            Else
                .LossValue = -1
            End If

            ' The number of holes applies to a sparger only.
            If OPT_Geometry_Sparger.Checked And Len(TXT_SpargerHoles.Text) > 0 Then
                .SpargerHoles = CInteger(TXT_SpargerHoles.Text, False)
            ElseIf OPT_Geometry_Sparger.Checked Then
                .SpargerHoles = -1
            End If

            If Len(TXT_FlowArea.Text) > 0 Then
                .FlowArea = CSingle(TXT_FlowArea.Text, False, False)
                .FlowAreaUnits = CMB_FlowAreaUnits.Text
            Else
                .FlowArea = 0
                .FlowAreaUnits = "None"
            End If

            If Len(TXT_RestrictedArea.Text) > 0 Then
                .RestrictedArea = CSingle(TXT_RestrictedArea.Text, False, False)
                .RestrictedAreaUnits = CMB_RestrictedAreaUnits.Text
            Else
                .RestrictedArea = 0
                .RestrictedAreaUnits = "None"
            End If

            ' Row Row of the pipe grid is connected pipe Row: column 2 holds K in and column 3
            ' K out. The template junction (index 0) has no connected pipes.
            If CurrentJctIndex > 0 Then
                With GRD_PipeData
                    For Row = 1 To .Rows - 1
                        FormJctObj.JSpray.K_In(Row) = CSingle(.get_TextMatrix(Row, 2), False, False)
                        FormJctObj.JSpray.K_Out(Row) = CSingle(.get_TextMatrix(Row, 3), False, False)
                    Next Row
                End With
            End If
        End With

        TransferTransientData()
        TransferOptimizationData()

        ' Pending raw data goes to the object; mode 3 first moves every reference under the old name.
        If Not TempRawDataObj Is Nothing And TempRawDataOverwrite > 0 Then
            SetRawData(TempRawDataObj, TempRawDataOverwrite)
            If TempRawDataOverwrite = 3 Then
                RawDataManager.UpdateDataForAllReferences(FormJctObj, 1, FormJctObj.RawDataFileName, TempRawDataObj.RefKey, 0)
            End If
            FormJctObj.RawDataFileName = TempRawDataObj.RefKey
        Else
            If (FormJctObj.RawDataFileName = JctObj(CurrentJctIndex).RawDataFileName) = False And EmptyString(FormJctObj.RawDataFileName) = False Then
                TempRawDataOverwrite = 4
            End If
        End If

        ' With a custom name, any custom field that now holds a value resets the name to "None".
        If EmptyString(FormJctObj.CustomName) = False Then
            CustomString = FormJctObj.JSpray.BuildJctTypeData(True)
            CustomLabel = FormJctObj.JSpray.BuildJctTypeScenarioData(3, 2, CustomString, 0, 2, OriginalCustomData, 0, 0, DataSource, "", -1, 0, 0, 0)
            If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then CustomLabel = FormJctObj.JSpray.RemoveNonCustomData(CustomLabel)
            If AreAllFieldsNull(CustomLabel, False) = False Then
                FormJctObj.CustomName = "None"
            End If
        End If

        ' Alerts are cleared and rebuilt from the checked items, so unchecked alerts drop off.
        With FormJctObj
            .ClearAllDesignAlerts()
            For Each aItem In LST_DesignAlerts.CheckedItems
                .AddDesignAlert(aItem.Value, 2, COMPDATA.objtypesEnum.objtypeJct)
            Next aItem
        End With
    End Sub

    ''' <summary>
    ''' Copies the transient tab back into FormJctObj.JSpray: both transient tables with their
    ''' repeat flags, the absolute/relative and start options and the two events, as ValveForm does.
    ''' </summary>
    Private Sub TransferTransientData()
        Dim TransientIndex As Integer

        If EXE_Mode Then On Error Resume Next

        With FormJctObj.JSpray
            .ClearAllTransientData(0, False)
            .TransientData(0).TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
            .RepeatTransient(0) = CHK_RepeatTransient_FirstTransient.CheckState
            .ClearAllTransientData(1, False)
            .TransientData(1).TransferDataFromGrid(GRD_TransientData_SecondTransient, 1, 1, 1, 0)
            .RepeatTransient(1) = CHK_RepeatTransient_SecondTransient.CheckState

            If OPT_AbsoluteTransient_Absolute.Checked Then
                .PctDependentValues = 0
            ElseIf OPT_AbsoluteTransient_Relative.Checked Then
                .PctDependentValues = 1
            End If

            If OPT_StartTransient_Time.Checked Then
                .AbsoluteTime = 0
            ElseIf OPT_StartTransient_Single.Checked Then
                .AbsoluteTime = 1
            ElseIf OPT_StartTransient_DualCyclic.Checked Then
                .AbsoluteTime = 2
            ElseIf OPT_StartTransient_DualSequential.Checked Then
                .AbsoluteTime = 3
            End If

            ' Relative tables are in percent; the times are in the preferred time units, in which
            ' the grids show them.
            For TransientIndex = 0 To 1
                If .PctDependentValues = 0 Then
                    .TransientData(TransientIndex).set_YUnits(1, "None")
                Else
                    .TransientData(TransientIndex).set_YUnits(1, "Percent")
                End If
                .TransientData(TransientIndex).XUnits = ParameterData.PreferredUnits(24)
            Next TransientIndex

            ' The first event is used from a single event on, the second only for dual events.
            ' Parameter 31 is a multi-condition event whose ID is kept in the event tab's control.
            If .AbsoluteTime >= 1 Then
                .EventParameter(0) = CMB_EventParameter_FirstEvent.AFTListSelectedValue
                If .EventParameter(0) = 31 Then
                    .EventOperator(0) = CInteger(CType(FRM_EventTab_FirstEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID.Substring(1), False)
                    .EventValueUnits(0) = "sec"
                    .EventFirstLocation(0) = 0
                    .EventFirstObject(0) = 0
                    .EventSecondLocation(0) = -1
                    .EventSecondObject(0) = -1
                Else
                    .EventOperator(0) = CMB_EventOperator_FirstEvent.AFTListSelectedValue
                    If Not String.IsNullOrEmpty(TXT_EventValue_FirstEvent.Text) Then
                        .EventValue(0) = CSingle(TXT_EventValue_FirstEvent.Text, False, False)
                        .EventValueUnits(0) = CMB_EventValueUnits_FirstEvent.Text.Trim()
                    Else
                        .EventValue(0) = 0
                        .EventValueUnits(0) = "None"
                    End If
                    If CMB_EventFirstLocation_FirstEvent.SelectedIndex >= 0 Then .EventFirstLocation(0) = CMB_EventFirstLocation_FirstEvent.AFTListSelectedValue
                    If CMB_EventFirstObject_FirstEvent.SelectedIndex >= 0 Then .EventFirstObject(0) = CMB_EventFirstObject_FirstEvent.AFTListSelectedValue
                    If CMB_EventSecondLocation_FirstEvent.SelectedIndex >= 0 Then .EventSecondLocation(0) = CMB_EventSecondLocation_FirstEvent.AFTListSelectedValue
                    If CMB_EventSecondObject_FirstEvent.SelectedIndex >= 0 Then .EventSecondObject(0) = CMB_EventSecondObject_FirstEvent.AFTListSelectedValue
                End If
            End If
            If .AbsoluteTime >= 2 Then
                .EventParameter(1) = CMB_EventParameter_SecondEvent.AFTListSelectedValue
                If .EventParameter(1) = 31 Then
                    .EventOperator(1) = CInteger(CType(FRM_EventTab_SecondEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID.Substring(1), False)
                    .EventValueUnits(1) = "sec"
                    .EventFirstLocation(1) = -1
                    .EventFirstObject(1) = -1
                    .EventSecondLocation(1) = -1
                    .EventSecondObject(1) = -1
                Else
                    .EventOperator(1) = CMB_EventOperator_SecondEvent.AFTListSelectedValue
                    If Not String.IsNullOrEmpty(TXT_EventValue_SecondEvent.Text) Then
                        .EventValue(1) = CSingle(TXT_EventValue_SecondEvent.Text, False, False)
                        .EventValueUnits(1) = CMB_EventValueUnits_SecondEvent.Text.Trim()
                    Else
                        .EventValue(1) = 0
                        .EventValueUnits(1) = "None"
                    End If
                    If CMB_EventFirstLocation_SecondEvent.SelectedIndex >= 0 Then .EventFirstLocation(1) = CMB_EventFirstLocation_SecondEvent.AFTListSelectedValue
                    If CMB_EventFirstObject_SecondEvent.SelectedIndex >= 0 Then .EventFirstObject(1) = CMB_EventFirstObject_SecondEvent.AFTListSelectedValue
                    If CMB_EventSecondLocation_SecondEvent.SelectedIndex >= 0 Then .EventSecondLocation(1) = CMB_EventSecondLocation_SecondEvent.AFTListSelectedValue
                    If CMB_EventSecondObject_SecondEvent.SelectedIndex >= 0 Then .EventSecondObject(1) = CMB_EventSecondObject_SecondEvent.AFTListSelectedValue
                End If
            End If
        End With
    End Sub

End Class
