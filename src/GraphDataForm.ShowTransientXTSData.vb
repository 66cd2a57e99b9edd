' Turns the transient output of the checked objects into chart series for one output parameter,
' and also holds small event handlers and helpers for the same graph form. Show_TransientXTSData
' checks the selections and converts the user time range to seconds and output steps. It then
' opens the transient output file, picks the parameter's unit conversion and scans the design
' alerts. It reads each object's values into two parallel arrays of times and values, adds two
' flat design alert lines, passes the arrays to the primary or secondary Y chart and closes the
' file. Its design alert results stay in form fields, while the handlers mostly set the DirtySet
' and DirtyLegend flags, enable buttons or call ValidateMe.
Option Compare Text
Imports DevExpress.XtraBars
Imports System.Drawing.Design
Imports System.ComponentModel.Design

Imports EpanetMod
Imports SolutionMod
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Button
Imports System.Management

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region "Code to show Transient XTS Data"

    ''' <summary>
    ''' Builds one chart's data for the parameter in the Y combo, or in the Y2 combo when Y2 is
    ''' True. ErrorFlag is only ever set True here, so the caller must clear it first. The check
    ''' that a parameter is chosen looks at the Y combo in both modes.
    ''' </summary>
    Private Sub Show_TransientXTSData(ByRef ErrorFlag As Boolean, ByVal Y2 As Boolean)
        ' Both values are filled ByRef by the DesignAlertExists_FathomArrow calls and later become
        ' horizontal alert lines.
        Dim SNLMax, SNLMin As Single 'Design alert values of the first object that has them
        Dim SNLMaxLast, SNLMinLast As Single 'Highest and lowest values over all objects
        Dim CurTime As Single
        Dim XFactor As Single
        Dim ii As Integer
        Dim DesignAlertExistsMax, DesignAlertExistsMin As Boolean
        Dim OtherMaxExists, OtherMinExists As Boolean
        Dim t, tMin As Single
        Dim DifferentMaxDesignAlertYExists As Boolean
        Dim DATextM1 As New System.Text.StringBuilder
        Dim DATextMax, DATextMin As String
        Dim j, NumberOfPointsInLegend As Integer
        Dim DescOneLine As Boolean = True
        Dim MaxObjArrayCombo As COMPDATA.objtypesEnum
        Dim MaxObjType As GlobalMod.TransObjTypeEnum
        Dim ObjNum As Integer 'represents object number
        Dim ObjIndex As Integer 'represents object index
        Dim index1 As Integer
        Dim UnitFactor As Single
        Dim GraphInValue(,) As Single 'time values of each series
        Dim GraphInValue1(,) As Single 'parameter values of each series
        Dim POUnit As COutputParam
        Dim ObjType As String
        Dim tXunit1 As String
        Dim AbsPressUnit As String
        Dim TimeStart, TimeStop As Single 'time start and stop times, user selected
        Dim TimeStartStep, TimeStopStep As Integer 'time start and stop steps, user selected
        Dim TimeStep, ObjTimeStep, TotalNumSeries, TotalNumPoints As Integer
        Dim OffSetConstant As Single
        Dim DayOffset As Single
        Dim GraphVal As Single
        Dim LabelName As String
        Dim PrnCode As Integer
        Dim ParameterText As String

        ' The Value of the selected type item drives the object lookups, the output parameter
        ' table and the design alert queries below.
        MaxObjArrayCombo = cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value

        ObjType = GetObjectTypeText(MaxObjArrayCombo)

        ' Both early exits happen before the output file is opened, so they leave without needing
        ' the close at CleanUp.
        If chklst_XTSObjects.CheckedItems.Count = 0 Then
            DATextM1.Append("No " & ObjType & " specified. Cannot produce graph.")
            MsgBoxtoErrorMsg(DATextM1.ToString, Nothing, Nothing)
            ErrorFlag = True
            Exit Sub
        End If

        If cmb_XTSParameterY.SelectedIndex = -1 Then
            DATextM1.Append("No parameters are specified. Cannot produce graph.")
            MsgBoxtoErrorMsg(DATextM1.ToString, Nothing, Nothing)
            ErrorFlag = True
            Exit Sub
        End If


        Dim InitialFunctional(1) As Single

        SetDefaultLabels()

        ' Starting at opposite extremes lets the first plotted point replace both values.
        SNLMaxLast = -1.0E+31
        SNLMinLast = 1.0E+31

        'Get units, time step, start and stop steps
        XFactor = UNITS.Convert_From_seconds(cmb_XTSXUnits.Text)

        ' Plotted times are CurTime * XFactor, so dividing typed values by XFactor turns them back
        ' into seconds. For example, with an XFactor of 1/60, a typed 2 becomes 120 seconds. The
        ' range is then clamped to the run's start and stop times.
        If opt_XTSTimeRange_AllTimes.Checked = False Then

            TimeStart = CommonNumbers.CSingle(txt_XTSTimeRangeStart.Text, False, False) / XFactor
            TimeStop = CommonNumbers.CSingle(txt_XTSTimeRangeStop.Text, False, False) / XFactor
            'validate the range
            If TimeStart < COMPDATA.TransientControl.StartTimeSeconds Then
                TimeStart = COMPDATA.TransientControl.StartTimeSeconds
            End If
            If TimeStop > COMPDATA.TransientControl.StopTimeSeconds Then
                TimeStop = COMPDATA.TransientControl.StopTimeSeconds
            End If
        Else 'use all times
            TimeStart = COMPDATA.TransientControl.StartTimeSeconds
            TimeStop = COMPDATA.TransientControl.StopTimeSeconds
        End If

        TimeStartStep = OUTPUT.GetNearestTimeStep(TimeStart, False)
        TimeStopStep = OUTPUT.GetNearestTimeStep(TimeStop, False)
        ' The point count is the number of saved steps between the snapped ends. For example,
        ' steps 0 and 100 with Frequency 5 give (100 - 0) / 5 + 1 = 21 points. The series arrays
        ' and every plotting loop use this count.
        TotalNumPoints = NearLong(((TimeStopStep - TimeStartStep) / COMPDATA.TransientControl.Frequency) + 1, False)
        TotalNumSeries = chklst_XTSObjects.CheckedItems.Count

        ' The file stays open until CleanUp, which is reached both after the chart is loaded and
        ' by the GoTo from the unit selection.
        GlobalMod.TransOutFile.OpenFile(False, -1, False)

        ' PrnCode is the parameter code used to index the output parameter table, to query design
        ' alerts and to read values from the output file.
        If Y2 Then
            PrnCode = cmb_XTSParameterY2.Items(cmb_XTSParameterY2.SelectedIndex).value
            ParameterText = cmb_XTSParameterY2.Items(cmb_XTSParameterY2.SelectedIndex).Name
        Else
            PrnCode = cmb_XTSParameterY.Items(cmb_XTSParameterY.SelectedIndex).value 'get parameter code
            ParameterText = cmb_XTSParameterY.Items(cmb_XTSParameterY.SelectedIndex).Name
        End If

        ' Pipes and junctions use their TransOutputParams tables, and the other four types use
        ' their TransSumOutputParams tables. MaxObjType selects the object kind for
        ' GetRangeValues.
        Select Case MaxObjArrayCombo
            Case COMPDATA.objtypesEnum.objtypePipeTransient
                MaxObjType = GlobalMod.TransObjTypeEnum.TransObjTypePipe
                POUnit = COMPDATA.PipeTransOutputParams(PrnCode)
            Case COMPDATA.objtypesEnum.objtypeJctTransient
                MaxObjType = GlobalMod.TransObjTypeEnum.TransObjTypeJct
                POUnit = COMPDATA.JctTransOutputParams(PrnCode)
            Case COMPDATA.objtypesEnum.objtypePumpTransient
                MaxObjType = GlobalMod.TransObjTypeEnum.TransObjTypePump
                POUnit = COMPDATA.PumpTransSumOutputParams(PrnCode)
            Case COMPDATA.objtypesEnum.objtypeValveTransient
                MaxObjType = GlobalMod.TransObjTypeEnum.TransObjTypeValve
                POUnit = COMPDATA.ValveTransSumOutputParams(PrnCode)
            Case COMPDATA.objtypesEnum.objtypeHexTransient
                MaxObjType = GlobalMod.TransObjTypeEnum.TransObjTypeHex
                POUnit = COMPDATA.HexTransSumOutputParams(PrnCode)
            Case COMPDATA.objtypesEnum.objtypeTankTransient
                MaxObjType = GlobalMod.TransObjTypeEnum.TransObjTypeTank
                POUnit = COMPDATA.TankTransSumOutputParams(PrnCode)
        End Select

        OffSetConstant = 0.0F

        ' tXunit1 is the display unit name for the chosen axis, and it is empty when no unit is
        ' selected.
        If Y2 = True Then
            If cmb_XTSY2Units.SelectedIndex = -1 Then
                tXunit1 = ""
            Else
                tXunit1 = cmb_XTSY2Units.SelectedItem.name
            End If
        Else
            If cmb_XTSYUnits.SelectedIndex = -1 Then
                tXunit1 = ""
            Else
                tXunit1 = cmb_XTSYUnits.SelectedItem.name
            End If
        End If

        'Choose conversion factors to get output parameters from 
        'solution units to user-selected units system
        Select Case POUnit.UnitType

            ' Every case yields a linear map, GraphVal = OffSetConstant + UnitFactor * value,
            ' which is also applied to the alert thresholds. A negative unit type that uses no
            ' units plots raw values.
            Case Is < 0
                If POUnit.UsesUnits = False Then
                    UnitFactor = 1.0
                    OffSetConstant = 0.0
                Else 'This path should never be taken
                    GoTo CleanUp
                End If


            ' Unit type 6 is treated as pressure. Absolute display units get a plain factor from
            ' psia with no offset. For gauge units, CnvToAbsPress is given 1 in the display unit
            ' and returns DayOffset and AbsPressUnit. The factor then comes from psia to
            ' AbsPressUnit, and OffSetConstant = 1 - DayOffset. For example, a DayOffset of 15
            ' gives -14, so a solution value v plots as UnitFactor * v - 14.
            Case 6
                'if it is absolute pressure then don't check for gauge adjustments
                If UNITS.IsPressAbsolute(tXunit1) Then
                    UnitFactor = UNITS.ConvertPressure(1.0, "psia", tXunit1, -1)
                Else
                    'for gauge - the solution factor values are for absolute pressure. For
                    'graphs and case data we get the gauge value - the value below atmosphere
                    'instead of the full absolute value with no adjustment. Get the adjustment for 
                    'the base pressure - zero is the default.
                    Dim ConvertedValue As Single = 1 'pressure start point to accommodate zero true.
                    'convert it from the current selected pressure unit to solution units.
                    Call UNITS.CnvToAbsPress(ConvertedValue, tXunit1, DayOffset, AbsPressUnit)
                    'get the final conversion factor - start  with no offset
                    UnitFactor = UNITS.ConvertPressure(1.0, "psia", AbsPressUnit, -1)

                    'convert the day offset (which is in another units) to the pressure current static units.
                    OffSetConstant = 1 - DayOffset
                End If


            ' Unit type 7 receives both its factor and its offset ByRef, because a temperature
            ' scale change needs an offset as well as a factor.
            Case 7
                'using temperature constant offset
                Call UNITS.GetTemperatureConversionConstants(tXunit1, UnitFactor, OffSetConstant)

            ' Other unit types convert from their family's base unit to the display unit with a
            ' factor only.
            Case Else
                'From the solution factor to the base unit factor[base]. 
                'then from base to the current selected user unit factor.
                UnitFactor = UNITS.GetConversionFactor(POUnit.UnitType, UNITS.UnitFamily(POUnit.UnitType).BaseUnit, tXunit1)

                OffSetConstant = 0.0 'no offset constant for everything but pressure, that is.

        End Select

        DATextMax = ""
        DATextMin = ""

        ' j stays 0 when no checked object has an alert, so the comparison loop then starts at the
        ' second object.
        j = 0
        ' 1/19/2016, 2/23/2016
        'Find the max design alert, if any.
        For ii = 0 To chklst_XTSObjects.CheckedItems.Count - 1
            'Get the object number, "id", from the names.
            ObjNum = chklst_XTSObjects.CheckedItems(ii).value

            ' Pipes are queried with a converted parameter code, and every other type goes through
            ' the junction objects with the type and the raw code. Each call overwrites SNLMax or
            ' SNLMin and the matching description text ByRef.
            If MaxObjArrayCombo = COMPDATA.objtypesEnum.objtypePipeTransient Then
                ObjIndex = PipeIndexFromTag(ObjNum)
                DesignAlertExistsMax = PipeObj(ObjIndex).DesignAlertExists_FathomArrow(ConvertPipeOutputParametersGraphProfileEnum(PrnCode), GlobalMod.MaxMinEnum.MaxFlag, SNLMax, DATextMax)
                DesignAlertExistsMin = PipeObj(ObjIndex).DesignAlertExists_FathomArrow(ConvertPipeOutputParametersGraphProfileEnum(PrnCode), GlobalMod.MaxMinEnum.MinFlag, SNLMin, DATextMin)
            Else
                ObjIndex = JctIndexFromTag(ObjNum)
                DesignAlertExistsMax = JctObj(ObjIndex).DesignAlertExists_FathomArrow(MaxObjArrayCombo, PrnCode, GlobalMod.MaxMinEnum.MaxFlag, SNLMax, DATextMax)
                DesignAlertExistsMin = JctObj(ObjIndex).DesignAlertExists_FathomArrow(MaxObjArrayCombo, PrnCode, GlobalMod.MaxMinEnum.MinFlag, SNLMin, DATextMin)
            End If
            'Exit loop when the first SNL is found in a checked Pipe
            If DesignAlertExistsMax Or DesignAlertExistsMin Then
                ' Only the first object that has either alert supplies the thresholds and texts
                ' that are drawn and stored later.
                j = ii
                Exit For
            End If
        Next ii

        'find if different SNLs for max and min values exist between different Pipes
        '12/5/07
        DifferentMaxDesignAlertYExists = False
        ' Each later checked object is compared with the first one. ObjNum still holds that first
        ' object's number, so repeats of it are skipped. Once a difference is found, the flag
        ' stays set. If alerts are requested, a message names both objects and the checkbox is
        ' cleared, so the message appears at most once per call.
        For ii = j + 1 To chklst_XTSObjects.CheckedItems.Count - 1
            If ObjNum <> chklst_XTSObjects.CheckedItems(ii).value Then
                OtherMaxExists = False
                OtherMinExists = False
                If MaxObjArrayCombo = COMPDATA.objtypesEnum.objtypePipeTransient Then
                    index1 = PipeIndexFromTag(chklst_XTSObjects.CheckedItems(ii).value)
                    OtherMaxExists = PipeObj(index1).DesignAlertExists_FathomArrow(ConvertPipeOutputParametersGraphProfileEnum(PrnCode), GlobalMod.MaxMinEnum.MaxFlag, t, "")
                    OtherMinExists = PipeObj(index1).DesignAlertExists_FathomArrow(ConvertPipeOutputParametersGraphProfileEnum(PrnCode), GlobalMod.MaxMinEnum.MinFlag, tMin, "")
                Else
                    index1 = JctIndexFromTag(chklst_XTSObjects.CheckedItems(ii).value)
                    OtherMaxExists = JctObj(index1).DesignAlertExists_FathomArrow(MaxObjArrayCombo, PrnCode, GlobalMod.MaxMinEnum.MaxFlag, t, "")
                    OtherMinExists = JctObj(index1).DesignAlertExists_FathomArrow(MaxObjArrayCombo, PrnCode, GlobalMod.MaxMinEnum.MinFlag, tMin, "")
                End If
                ' Thresholds are compared only when both objects define that alert, so an object
                ' without one never counts as different.
                If DesignAlertExistsMax And OtherMaxExists Then
                    If SNLMax <> t Then
                        DifferentMaxDesignAlertYExists = True
                    End If
                End If
                If DesignAlertExistsMin And OtherMinExists Then
                    If SNLMin <> tMin Then
                        DifferentMaxDesignAlertYExists = True
                    End If
                End If
                If DifferentMaxDesignAlertYExists And chk_XTSDesignAlerts.Checked Then
                    DATextM1.Clear()
                    If MaxObjArrayCombo = COMPDATA.objtypesEnum.objtypePipeTransient Then
                        DATextM1.Append("Cannot cross-plot design alerts when there are multiple Pipes with different design alert values. Pipes " & ToSTR(PipeObj(ObjIndex).Number) & " and " & ToSTR(PipeObj(index1).Number) & " have different values for " & ParameterText & ".")
                        COMMON.ShowMessage(DATextM1.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        chk_XTSDesignAlerts.CheckState = Windows.Forms.CheckState.Unchecked
                    Else
                        DATextM1.Append("Cannot cross-plot design alerts when there are multiple Junctions with different design alert values. Junctions " & ToSTR(JctObj(ObjIndex).Number) & " and " & ToSTR(JctObj(index1).Number) & " have different values for " & ParameterText & ".")
                        COMMON.ShowMessage(DATextM1.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        chk_XTSDesignAlerts.CheckState = Windows.Forms.CheckState.Unchecked
                    End If
                End If
            End If
        Next ii

        ' Two rows are reserved past the objects for the max and min alert lines. For example, 3
        ' objects give ReDim(5, points): rows 1 to 3 hold data, row 4 holds max and row 5 holds
        ' min. This method fills neither row 0 nor column 0.
        TotalNumSeries = TotalNumSeries + 2 'we are adding series

        ReDim GraphInValue(TotalNumSeries, TotalNumPoints)

        ReDim GraphInValue1(TotalNumSeries, TotalNumPoints)

        NumberOfPointsInLegend = 0

        'Now loop though the list and get the graph data for each object.

        For j = 0 To chklst_XTSObjects.CheckedItems.Count - 1

            ' The counter is incremented before use, so object series start at row 1 in
            ' checked-list order.
            NumberOfPointsInLegend = NumberOfPointsInLegend + 1

            LabelName = chklst_XTSObjects.CheckedItems(j).name.ToString
            ' Here the object number is the text before the first tab of the item name, so an item
            ' named 12, a tab and a label yields 12. The alert loops used the item Value instead.
            ObjNum = CInt(LabelName.Split(vbTab)(0))

            Select Case MaxObjArrayCombo
                Case COMPDATA.objtypesEnum.objtypePipeTransient
                    ' The output file has its own indexing, so each number is mapped to a file
                    ' index for its object type.
                    ObjIndex = GlobalMod.TransOutFile.GetObjIndexFromTag(TransObjTypeEnum.TransObjTypePipe, ObjNum, 0)
                Case COMPDATA.objtypesEnum.objtypeJctTransient
                    ObjIndex = GlobalMod.TransOutFile.GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeJct, ObjNum, 0)
                Case COMPDATA.objtypesEnum.objtypePumpTransient
                    ObjIndex = GlobalMod.TransOutFile.GetObjIndexFromTag(TransObjTypeEnum.TransObjTypePump, ObjNum, 0)
                Case COMPDATA.objtypesEnum.objtypeHexTransient
                    ObjIndex = GlobalMod.TransOutFile.GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeHex, ObjNum, 0)
                Case COMPDATA.objtypesEnum.objtypeValveTransient
                    ObjIndex = GlobalMod.TransOutFile.GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeValve, ObjNum, 0)
                Case COMPDATA.objtypesEnum.objtypeTankTransient
                    ObjIndex = GlobalMod.TransOutFile.GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeTank, ObjNum, 0)
            End Select

            ' Values between TimeStart and TimeStop land in InitialFunctional, which the loop
            ' below reads from index 1 to TotalNumPoints. When the file reports more points than
            ' expected, the mismatch is only logged and the extra points are not plotted.
            GlobalMod.TransOutFile.GetRangeValues(MaxObjType, ObjIndex, PrnCode, ObjTimeStep, InitialFunctional, TimeStart, TimeStop, -1, -1, "None", True)
            If ObjTimeStep > TotalNumPoints Then
                WriteLog()
            End If

            For TimeStep = 1 To TotalNumPoints
                ' Times are rebuilt from the step counter. For example, with TimeStepSeconds 0.01
                ' and Frequency 5, the third point sits 2 * 0.01 * 5 = 0.1 s after TimeStart.
                CurTime = ((TimeStep - 1) * COMPDATA.TransientControl.TimeStepSeconds * COMPDATA.TransientControl.Frequency) + TimeStart

                ' Values not above GetSpecialOutputFlags(0, True) are plotted as 0 instead of
                ' being converted.
                If InitialFunctional(TimeStep) > COMMON.GetSpecialOutputFlags(0, True) Then
                    GraphVal = OffSetConstant + UnitFactor * InitialFunctional(TimeStep)
                Else
                    GraphVal = 0.0
                End If

                ' These track the highest and lowest plotted values over all objects.
                If GraphVal > SNLMaxLast Then
                    SNLMaxLast = GraphVal
                End If
                If GraphVal < SNLMinLast Then
                    SNLMinLast = GraphVal
                End If

                GraphInValue(NumberOfPointsInLegend, TimeStep) = CurTime * XFactor
                GraphInValue1(NumberOfPointsInLegend, TimeStep) = GraphVal

            Next TimeStep

        Next j

        ' The count is reset from N + 2 so that incrementing it addresses row N + 1 for the max
        ' line and then row N + 2 for the min line.
        TotalNumSeries = chklst_XTSObjects.CheckedItems.Count

        ' The max alert state and text are stored in the fields of the chosen axis, and the
        ' description is emptied when there is no alert.
        If Y2 Then
            MaxDesignAlertExistsY2 = DesignAlertExistsMax
            If (DesignAlertExistsMax = True) Then
                MaxDesignAlertDescriptionY2 = DATextMax
            Else
                MaxDesignAlertDescriptionY2 = ""
            End If
        Else
            MaxDesignAlertExistsY1 = DesignAlertExistsMax
            If (DesignAlertExistsMax = True) Then
                MaxDesignAlertDescriptionY1 = DATextMax
            Else
                MaxDesignAlertDescriptionY1 = ""
            End If
        End If

        'make the max design alert line a straight line over the whole time range
        GraphVal = 0.0F
        'curtime is good for both max and min lines
        TotalNumSeries = TotalNumSeries + 1


        ' The max line repeats the converted SNLMax at every step over the same times as the data,
        ' so it plots as a flat line across the whole range.
        For TimeStep = 1 To TotalNumPoints
            CurTime = ((TimeStep - 1) * COMPDATA.TransientControl.TimeStepSeconds * COMPDATA.TransientControl.Frequency) + TimeStart
            GraphVal = OffSetConstant + UnitFactor * SNLMax
            GraphInValue(TotalNumSeries, TimeStep) = CurTime * XFactor
            GraphInValue1(TotalNumSeries, TimeStep) = GraphVal
        Next TimeStep


        'same thing for min value line
        GraphVal = 0.0F

        ' The min alert state and text are stored for the chosen axis in the same way as the max
        ' ones.
        If Y2 Then
            MinDesignAlertExistsY2 = DesignAlertExistsMin
            If (DesignAlertExistsMin = True) Then
                MinDesignAlertDescriptionY2 = DATextMin
            Else
                MinDesignAlertDescriptionY2 = ""
            End If
        Else
            MinDesignAlertExistsY1 = DesignAlertExistsMin
            If (DesignAlertExistsMin = True) Then
                MinDesignAlertDescriptionY1 = DATextMin
            Else
                MinDesignAlertDescriptionY1 = ""
            End If
        End If

        ' 4/29/2016 adjust the function call to add in both values since we have data for both axises.
        If Y2 = True Then
        Else
            MinDesignAlertExistsY1 = True
            MinDesignAlertDescriptionY1 = DATextMin
        End If



        ' The min alert line takes the last reserved row, N + 2.
        TotalNumSeries = TotalNumSeries + 1

        ' This loop mirrors the max line, with SNLMin converted by the same factor and offset.
        For TimeStep = 1 To TotalNumPoints
            CurTime = ((TimeStep - 1) * COMPDATA.TransientControl.TimeStepSeconds * COMPDATA.TransientControl.Frequency) + TimeStart
            GraphVal = OffSetConstant + UnitFactor * SNLMin
            GraphInValue(TotalNumSeries, TimeStep) = CurTime * XFactor
            GraphInValue1(TotalNumSeries, TimeStep) = GraphVal
        Next TimeStep

        ' Each loader receives the full arrays, including both alert rows.
        If Y2 Then
            ' updated chart.
            FORMGraph.GraphGrTransObj.LoadChartGRY2(GraphInValue, GraphInValue1)

        Else
            FORMGraph.GraphGrTransObj.LoadChartGR(GraphInValue, GraphInValue1)

        End If
' Closing here pairs with the OpenFile call made before the parameter lookup. POUnit is cleared so
' that the parameter object is not held after the call.
CleanUp:
        GlobalMod.TransOutFile.CloseFile(False)
        POUnit = Nothing
    End Sub
#End Region


    Friend Shared Function ConvertPipeOutputParametersGraphProfileEnum(ByVal PipeOutputParam As PipeOutputParameters) As GraphProfileEnum
        Dim tOutputParamPipes As GraphProfileEnum = GraphProfileEnum.ProfileNone
    End Function
    Friend Shared Function ConvertJctOutputParametersGraphProfileEnum(ByVal JctOutputParam As JctOutputParameters) As GraphProfileEnum
        Dim tOutputParamPipes As GraphProfileEnum = GraphProfileEnum.ProfileNone
    End Function


    Private Sub CHK_Friction_CheckStateChanged_DEAD(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Exit Sub
    End Sub


    ''' <summary>
    ''' Marks the legend for refresh when its visibility check changes.
    ''' </summary>
    Private Sub CHK_ShowLegend_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        DirtyLegend = True
    End Sub
    Private Sub CMD_ForceWarningHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)


    End Sub


    ''' <summary>
    ''' Any change in the control valve selection marks the settings as changed.
    ''' </summary>
    Private Sub LST_ControlValves_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chklst_PvSControlValves.SelectedIndexChanged
        DirtySet = True
    End Sub

    ''' <summary>
    ''' This only acts while the target junction list is empty. If the first entry of the source
    ''' list has a negative Value, the selection is cleared and nothing is enabled. Otherwise adding
    ''' is enabled, removing is disabled and the target list is deselected.
    ''' </summary>
    Private Sub LST_Junctions_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_TransientJunctionsSelect.SelectedIndexChanged
        If lst_TransientJunctions.Items.Count = 0 Then
            With lst_TransientJunctionsSelect
                If .Items.Count > 0 Then
                    If lst_TransientJunctionsSelect.Items(0).Value < 0 Then
                        .SelectedIndex = -1
                        Exit Sub
                    End If
                End If
            End With
            btn_TransientJunctionsAddJunction.Enabled = True
            btn_TransientJunctionsRemoveJunction.Enabled = False
            lst_TransientJunctions.SelectedIndex = -1
        End If
    End Sub
    ''' <summary>
    ''' A double click adds the junction by reusing the add button's handler with that button as
    ''' sender.
    ''' </summary>
    Private Sub LST_Junctions_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_TransientJunctionsSelect.DoubleClick
        BTN_AddJunction_Click(btn_TransientJunctionsAddJunction, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' An item that is already indeterminate keeps that state, so the user cannot check or uncheck
    ''' it.
    ''' </summary>
    Private Sub chklst_ProfilePipes_ItemCheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles chklst_ProfilePipes.ItemCheck
        If e.CurrentValue = CheckState.Indeterminate Then
            e.NewValue = CheckState.Indeterminate
        End If
    End Sub

    ''' <summary>
    ''' The list is owner drawn. Indeterminate items show their name in grey and all others in
    ''' black, with only the background and text painted.
    ''' </summary>
    Private Sub chklst_ProfilePipes_Drawitem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles chklst_ProfilePipes.DrawItem
        e.DrawBackground()
        If chklst_ProfilePipes.GetItemCheckState(e.Index) = CheckState.Indeterminate Then
            e.Graphics.DrawString(chklst_ProfilePipes.Items(e.Index).name, e.Font, Brushes.DimGray, e.Bounds)
        Else
            e.Graphics.DrawString(chklst_ProfilePipes.Items(e.Index).name, e.Font, Brushes.Black, e.Bounds)
        End If
    End Sub

    ''' <summary>
    ''' A profile pipe selection change marks the settings as changed and then revalidates the form.
    ''' </summary>
    Private Sub LST_PipesProfile_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chklst_ProfilePipes.SelectedIndexChanged
        DirtySet = True
        ValidateMe()
    End Sub

    ''' <summary>
    ''' Enables removal once a junction in the target list is selected.
    ''' </summary>
    Private Sub LST_TransientJunctions_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        btn_TransientJunctionsRemoveJunction.Enabled = True
    End Sub

    ''' <summary>
    ''' The remove button is enabled exactly when a pipe section is selected, and the form is
    ''' revalidated afterwards.
    ''' </summary>
    Private Sub LST_TransientPipeSections_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_TransientPipeSections.SelectedIndexChanged
        With lst_TransientPipeSections
            If .SelectedIndex >= 0 Then
                btn_TransientPipeSelectRemovePipe.Enabled = True
            Else
                btn_TransientPipeSelectRemovePipe.Enabled = False
            End If
        End With
        ValidateMe()
    End Sub

    ''' <summary>
    ''' Returns True only on the profile or gradeline screens when their "None" animation option is
    ''' not chosen. Every other usage type returns False.
    ''' </summary>
    Private Function AnimationSelected() As Boolean
        AnimationSelected = False
        Select Case mFormUsageType
            Case formusageEnum.formusageGraphProfile
                If opt_ProfileAnimateNone.Checked Then
                    AnimationSelected = False
                Else
                    AnimationSelected = True
                End If
            Case formusageEnum.formusageGraphGradeline
                If OPT_GradelineAnimateNone.Checked Then
                    AnimationSelected = False
                Else
                    AnimationSelected = True
                End If
            Case Else
                'Not currently in an animation screen
        End Select
    End Function

    ''' <summary>
    ''' Keeps a multiple selection to parameters of a single unit type by deselecting those that
    ''' differ from a reference item. Changed is only ever set True, so the caller must initialise
    ''' it. A single selection needs no check and returns at once.
    ''' </summary>
    Private Sub ChkParamConsistency(ByRef Changed As Boolean, ByRef List1 As AFTListBox)
        Dim dummy As Integer, ItemData As Integer 'ItemData is an index to a specific PipeIndex or JctIndex, not the Tag or Number.

        'This procedure is only applicable if more than one item is selected
        If List1.SelectedItems.Count = 1 Then
            Exit Sub
        ElseIf mFormUsageType = GraphDataForm.formusageEnum.formusageGraphSolutions Then
            ' On the solutions screen, the reference is the last selected item, and unit types are
            ' looked up in the pipe or junction tables according to the filter combo. For any
            ' other filter index, dummy stays 0 and nothing is deselected.
            With List1
                ItemData = List1.Items(.SelectedIndexLast).Value
                'Check which component type the parameters belong to
                Select Case cmb_SolutionsComponentsFilter.SelectedIndex
                    Case 0 'this is Pipes
                        dummy = PipeOutputParams(ItemData).UnitType
                    Case 1 'this is Junctions
                        dummy = JctOutputParams(ItemData).UnitType
                End Select
                For ii As Integer = 0 To .Items.Count - 1
                    If ii <> .SelectedIndexLast Then
                        If .GetSelected(ii) = True Then
                            ItemData = List1.Items(ii).Value
                            Select Case cmb_SolutionsComponentsFilter.SelectedIndex
                                Case 0 'this is Pipes
                                    If PipeOutputParams(ItemData).UnitType <> dummy Then
                                        .SetSelected(ii, False)
                                        Changed = True
                                    End If
                                Case 1 'this is Junctions
                                    If JctOutputParams(ItemData).UnitType <> dummy Then
                                        .SetSelected(ii, False)
                                        Changed = True
                                    End If
                            End Select
                        End If
                    End If
                Next ii
            End With
        Else
            ' On other screens the reference is SelectedIndex, and each item's unit type comes
            ' from the pipe output parameter named by its profile entry's InletPipeOutputType.
            With List1
                ItemData = List1.Items(.SelectedIndex).Value
                dummy = PipeOutputParams(GRAPHICS.PipeProfileParameters(ItemData).InletPipeOutputType).UnitType
                For ii As Integer = 0 To .Items.Count - 1
                    If ii <> .SelectedIndex Then
                        If .GetSelected(ii) = True Then
                            ItemData = List1.Items(ii).Value
                            If PipeOutputParams(GRAPHICS.PipeProfileParameters(ItemData).InletPipeOutputType).UnitType <> dummy Then
                                .SetSelected(ii, False)
                                Changed = True
                            End If
                        End If
                    End If
                Next ii
            End With
        End If
    End Sub
End Class
