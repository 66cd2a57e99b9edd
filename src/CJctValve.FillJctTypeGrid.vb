' Builds the valve junction's part of a checkbox-style editing grid. It first turns the supplied
' grid's inlet/outlet elevation rows into a single Elevation row, then appends header sections and
' property rows through CommonControls.AddCheckBoxGridHeaderSection and AddCheckBoxGridRow. Rows
' go in a fixed order: Loss Model, then Transient Data when transient features are shown, then
' Optional. Within that order, ValveSource, LossType, CvKvFromTable, the curve fit settings, the
' base area type and the transient fields decide which rows appear and what text they hold. The
' parent junction's common rows are inserted through Parent.FillEditGridJctCommon inside the
' Optional section, before the special condition and open percentage rows.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class CJctValve

    '----------------------------------------------------------------------------
    'This function fills a real flex editing grid with the input data values on
    'the input specified flex grid.
    '----------------------------------------------------------------------------
    Public Function FillJctTypeGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Parent As CJctCommon) As Object

        ' When EXE_Mode is True, a run-time error in any step is passed over and execution
        ' continues with the next statement, so later rows are still appended; otherwise the error
        ' propagates to the caller.
        If EXE_Mode = True Then On Error Resume Next

        ' Used both as the grid row index in the elevation scan and as the constant index when
        ' joining curve fit constants.
        Dim i As Integer
        ' Separator placed between curve fit constants in the Constants row.
        Dim Comma As String
        Dim tempStr2 As String
        Dim tempStr As String
        Dim UnitsStr As String
        Dim BoxesChecked As Boolean

        ' When the decimal symbol is the comma character, the colon-type separator is used
        ' instead, so a list such as 1,5 and 2,0 does not read as four numbers.
        If DecimalSymbol = GetSepTypeCharacter(sepTypeEnum.SepTypeComma) Then
            Comma = GetSepTypeCharacter(sepTypeEnum.septypeColon)
        Else
            Comma = GetSepTypeCharacter(sepTypeEnum.SepTypeComma)
        End If
        Dim FirstHeaderSectionFill As Boolean

        ' Placeholder text shown for any value that has not been set.
        tempStr2 = "Unspecified"

        ' Rows are scanned from the last to the first so that RemoveItem at row i only shifts rows
        ' already visited. An Inlet Elevation label in column 3 is renamed Elevation, and an
        ' Outlet Elevation row is deleted, leaving one elevation row for the valve.
        With GEGrid
            'UPGRADE_WARNING: Couldn't resolve default property of object GEGrid.Rows. Click for more: 'ms-help://MS.VSCC/commoner?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            For i = .Rows - 1 To 0 Step -1
                'UPGRADE_WARNING: Couldn't resolve default property of object GEGrid.Cell. Click for more: 'ms-help://MS.VSCC/commoner?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If .Cell(CellPropertySettings.flexcpText, i, 3) = "Inlet Elevation" Then
                    'UPGRADE_WARNING: Couldn't resolve default property of object GEGrid.TextMatrix. Click for more: 'ms-help://MS.VSCC/commoner?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    .TextMatrix(i, 3) = "Elevation"
                Else
                    If .Cell(CellPropertySettings.flexcpText, i, 3) = "Outlet Elevation" Then
                        .RemoveItem(i)
                    End If
                End If
            Next i
        End With

        'Add the Valve Identity
        FirstHeaderSectionFill = CommonControls.AddCheckBoxGridHeaderSection(GEGrid, "Loss Model",,, False)

        ' Every row for the same field passes the same trailing number in every branch, for
        ' example 111 for Valve Data Source. A ValveSource value outside the four cases adds no
        ' source row.
        Select Case ValveSource
            Case valveSourceEnum.valveSourceHandbook
                ' The handbook label adds the display name of the AddLossMgr item selected by
                ' AddLossIndex.
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Valve Data Source", "Handbook - " & AddLossMgr.AddLossItem(AddLossIndex).GetDisplayName(2, True),, 111)
            Case valveSourceEnum.valveSourceUser
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Valve Data Source", "User Specified (Not Handbook)",, 111)
            Case valveSourceEnum.valveSourceDarby3K
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Valve Data Source", "3-K (Darby)",, 111)
            Case valveSourceEnum.valveSourceEquivLength
                ' A stored value of -1 means no user length was given, so only the equivalent
                ' length type text is shown.
                If mvarUserLossValue = -1 Then
                    BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Valve Data Source", "Equivalent Length, " & JUNCTION.EquivLengthLossTypeText_Valves(EquivLengthLossType),, 111)
                Else
                    ' The unit word follows SystemData.AltLossFactorMethod: English equivalent
                    ' length gives feet, and any other method gives meters. For example, a value
                    ' of 12 under the English method appends the ToSTR text of 12 followed by
                    ' feet, inside parentheses.
                    If SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_English Then
                        UnitsStr = "feet"
                    Else
                        UnitsStr = "meters"
                    End If
                    tempStr = ToSTR(mvarUserLossValue)
                    BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Valve Data Source", "Equivalent Length, " & JUNCTION.EquivLengthLossTypeText_Valves(EquivLengthLossType) & " (" & tempStr & " " & UnitsStr & ")",, 111)
                End If
        End Select

        ' Only LossType values 0, 7, 1, 2 and 3 add loss rows. Any other value goes straight on to
        ' the multiplier and area rows.
        Select Case LossType
            Case 0 'Constant Using Cv
                ' A CvKvFromTable of 0 means Cv is given directly and is shown only when
                ' nonnegative. Otherwise Cv comes from the open percentage table, and the percent
                ' open is shown instead.
                If CvKvFromTable = 0 Then
                    If mvarUserLossValue >= 0 Then
                        BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "User Specified Cv", "Cv= " & ToSTR(mvarUserLossValue),, 102)
                    End If
                Else
                    If PctOpen >= 0 Then
                        BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Cv From Open % Table", "% Open= " & ToSTR(PctOpen),, 102)
                    End If
                End If
                ' Xt, FL, FD and ID each get a row only when nonnegative, so a negative stored
                ' value hides that row. The ID row also shows IDUnits.
                If mvarXTUser >= 0 Then
                    BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Xt", "Xt= " & ToSTR(mvarXTUser),, 130)
                End If

                If FL >= 0 Then
                    BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "FL", "FL= " & ToSTR(FL),, 128)
                End If
                If FD >= 0 Then
                    BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "FD", "FD= " & ToSTR(FD),, 127)
                End If
                If (ID >= 0) Then
                    BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "ID", "ID= " & ToSTR(ID) & " " & IDUnits,, 129)
                End If
            ' Mirrors the Cv case step for step, with the same trailing numbers; only the labels
            ' name Kv instead of Cv.
            Case 7  'Constant Using Kv
                If CvKvFromTable = 0 Then
                    If mvarUserLossValue >= 0 Then
                        BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "User Specified Kv", "Kv= " & ToSTR(mvarUserLossValue),, 102)
                    End If
                Else
                    If PctOpen >= 0 Then
                        BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Kv From Open % Table", "% Open= " & ToSTR(PctOpen),, 102)
                    End If
                End If
                If mvarXTUser >= 0 Then
                    BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Xt", "Xt= " & ToSTR(mvarXTUser),, 130)
                End If

                If FL >= 0 Then
                    BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "FL", "FL= " & ToSTR(FL),, 128)
                End If
                If FD >= 0 Then
                    BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "FD", "FD= " & ToSTR(FD),, 127)
                End If
                If (ID >= 0) Then
                    BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "ID", "ID= " & ToSTR(ID) & " " & IDUnits,, 129)
                End If
            Case 1  'ConstantK
                ' For 3-K sources, Darby3KLossType 11 lists the three constants K1, Ki and Kd
                ' individually. Each is taken from mvarUserLossValue, mvarUserLossValue2 and
                ' mvarUserLossValue3, and -1 shows Unspecified. Any other 3-K type shows only its
                ' type text.
                If ValveSource = valveSourceEnum.valveSourceDarby3K Then
                    If Darby3KLossType = 11 Then
                        BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "3-K Loss Type", JUNCTION.Darby3KLossTypeText_Valves(Darby3KLossType, False),, 134)
                        If mvarUserLossValue = -1 Then
                            BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "K1", tempStr2, , 103)
                        Else
                            BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "K1", ToSTR(mvarUserLossValue),, 103)
                        End If
                        If mvarUserLossValue2 = -1 Then
                            BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Ki", tempStr2, , 135)
                        Else
                            BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Ki", ToSTR(mvarUserLossValue2),, 135)
                        End If
                        If mvarUserLossValue3 = -1 Then
                            BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Kd", tempStr2, , 136)
                        Else
                            BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Kd", ToSTR(mvarUserLossValue3),, 136)
                        End If

                    Else
                        BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "3-K Loss Type", JUNCTION.Darby3KLossTypeText_Valves(Darby3KLossType, False),, 134)
                    End If

                ElseIf ValveSource = valveSourceEnum.valveSourceEquivLength Then
                    ' EquivLengthLossType 3 also shows the modified length held in
                    ' mvarUserLossValue2, or Unspecified when it is -1. Other types show only the
                    ' type text.
                    If EquivLengthLossType = 3 Then
                        BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Equivalent Length Loss Type", JUNCTION.EquivLengthLossTypeText_Valves(EquivLengthLossType),, 137)
                        If mvarUserLossValue2 = -1 Then
                            BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Equivalent Length (Modified)", tempStr2, , 103)
                        Else
                            BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Equivalent Length (Modified)", ToSTR(mvarUserLossValue2),, 103)
                        End If
                    Else
                        BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Equivalent Length Loss Type", JUNCTION.EquivLengthLossTypeText_Valves(EquivLengthLossType),, 137)
                    End If
                Else
                    ' For handbook or user sources, the K row appears only when the stored value
                    ' is nonnegative.
                    If mvarUserLossValue >= 0 Then
                        BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Constant Loss Type", "K= " & ToSTR(mvarUserLossValue),, 102)
                    End If
                End If

            Case 2, 3
                ' JUNCTION.GEGridCommonString builds the variable loss description from the loss,
                ' pressure and flow types and their units.
                tempStr = JUNCTION.GEGridCommonString(LossType, PressureType, FlowType, PressureUnits, FlowUnits, False)
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Variable Loss Type", tempStr,, 102)
                ' CurveFitType 1 or -2 means polynomial-style constants are listed. When
                ' NumCurveFitConsts is 0, the row reads Unspecified.
                If CurveFitType = 1 Or CurveFitType = -2 Then
                    If NumCurveFitConsts = 0 Then
                        BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Constants", tempStr2, , 105)
                    Else
                        ' Constant 0 starts the string, and each later index adds the separator
                        ' before its value. With three constants a, b and c, the loop runs for i =
                        ' 1 and 2 and gives a, separator, b, separator, c.
                        tempStr = ToSTR(CurveFitConstant(0))
                        For i = 1 To NumCurveFitConsts - 1
                            tempStr = tempStr & Comma & ToSTR(CurveFitConstant(i))
                        Next i
                        BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Constants", tempStr,, 105)
                    End If
                Else
                    ' CurveFitType 2 shows X-Y Interpolated. Any other curve fit type adds no
                    ' values row.
                    If CurveFitType = 2 Then
                        BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Values", "X-Y Interpolated",, 105)
                    End If
                End If

                ' Only the three listed reference density choices add a row. The user choice
                ' appends the stored density and its units in parentheses.
                Select Case RefDensityType
                    Case refdensityEnum.NoCorrection
                        BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Reference Density", "No Correction",, 133)
                    Case refdensityEnum.WaterAtSTP
                        BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Reference Density", "Water @STP",, 133)
                    Case refdensityEnum.UserSpecified
                        BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Reference Density", "User Specified (" & RefDensityUserValue.ToString & _
                            " " & RefDensityUserUnits & ")",, 133)
                End Select

        End Select

        ' The multiplier row appears only when the loss multiplier set holds at least one data
        ' point.
        If mvarLossMultipliers.NumDataPoints > 0 Then
            BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Loss Multipliers", "Losses Change with Diameter",, 114)
        End If

        ' When back pressure units exist, the value and trimmed units are shown; otherwise the row
        ' still appears with Unspecified.
        If UnitsExist(BackPressureUnits) = True Then
            BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Exit Pressure/HGL", ToSTR(BackPressure) & " " & BackPressureUnits.Trim,, 107)
        Else
            BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Exit Pressure/HGL", tempStr2,, 107)
        End If

        ' A missing exit temperature is shown as Unspecified only when heat transfer is modeled.
        ' Otherwise the row is left out.
        If UnitsExist(BackTemperatureUnits) = True Then
            BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Exit Temperature", ToSTR(BackTemperature) & " " & BackTemperatureUnits.Trim,, 108)
        ElseIf OUTPUT.IsHeatTransferModeled Then
            BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Exit Temperature", tempStr2,, 108)
        End If

        ' Base area types 2 and 3 show the stored value with its units, as an area or a diameter.
        ' Types 0, 1, 4 and 5 name the pipe area used, and any other type adds no row.
        Select Case mvarBaseAreaType
            Case 2
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Base Area", ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits,, 110)
            Case 3
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Base Diameter", ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits,, 110)
            Case 0
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Base Area", "Upstream Pipe Area",, 110)
            Case 1
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Base Area", "Downstream Pipe Area",, 110)
            Case 4
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Base Area", "Upstream Pipe Area Reduced",, 110)
            Case 5
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Base Area", "Downstream Pipe Area Reduced",, 110)
        End Select

        ' The CdA row shows RestrictedArea with its units when those units exist; otherwise it
        ' shows Unspecified.
        If UnitsExist(RestrictedAreaUnits) = True Then
            BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "CdA", ToSTR(RestrictedArea) & " " & RestrictedAreaUnits,, 109)
        Else
            BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "CdA", tempStr2,, 109)
        End If

        ' The Transient Data header and its rows are added only when ShowTransientFeatures returns
        ' True, so they sit between the loss rows and the Optional section.
        If ShowTransientFeatures() = True Then
            FirstHeaderSectionFill = CommonControls.AddCheckBoxGridHeaderSection(GEGrid, "Transient Data",,, False)

            ' A negative event parameter means no event has been chosen and is shown as Undefined.
            ' Otherwise JUNCTION.GetEventText describes the event.
            If mvarEventParameter(0) < 0 Then
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "First Event", "Undefined",, 122)
            Else
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "First Event", JUNCTION.GetEventText(EventParameter(0), False),, 122)
            End If

            If mvarEventParameter(1) < 0 Then
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Second Event", "Undefined",, 123)
            Else
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Second Event", JUNCTION.GetEventText(EventParameter(1), False),, 123)
            End If

            ' AbsoluteTime values 0 to 3 select the initiation text. Any other value adds no
            ' initiation row.
            Select Case AbsoluteTime
                Case 0
                    BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Start Time",, 121)
                Case 1
                    BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Single Event",, 121)
                Case 2
                    BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Cyclic Dual Events",, 121)
                Case 3
                    BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Sequential Dual Events",, 121)
            End Select

            ' Each transient data row reports whether element 1 of that data set's YDataVaries
            ' flags is set.
            If (mvarTransientData(0).YDataVaries(1)) Then
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "First Transient Data", "Apply New Transient Data",, 116)
            Else
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "First Transient Data", "None",, 116)
            End If

            If (mvarTransientData(1).YDataVaries(1) = True) Then
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Second Transient Data", "Apply New Transient Data",, 117)
            Else
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Second Transient Data", "None",, 117)
            End If

            ' The row reads Yes when either the first or the second transient is set to repeat.
            If mvarRepeatTransient(0) Or mvarRepeatTransient(1) Then
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Repeat Transient", "Yes",, 120)
            Else
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Repeat Transient", "No",, 120)
            End If

            ' Only special condition values 0 and 1 add a row.
            Select Case TransientSpecialCondition
                Case 0
                    BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Special Condition", "None",, 119)
                Case 1
                    BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Special Condition", "Ignore Transient Data",, 119)
            End Select
        End If

        FirstHeaderSectionFill = CommonControls.AddCheckBoxGridHeaderSection(GEGrid, "Optional",,, False)
        ' The parent's common junction rows are written here, so they appear under the Optional
        ' header ahead of the special condition row.
        Parent.FillEditGridJctCommon(GEGrid, Parent, False)

        ' The special condition is read from the parent junction, not the valve. Values other than
        ' 0 and 1 add no row.
        Select Case Parent.SpecialCondition
            Case 0
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Special Condition", "None",, 101)
            Case 1
                BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Special Condition", "Closed",, 101)
        End Select
        ' The open percentages row is added in every case, with fixed text.
        BoxesChecked = CommonControls.AddCheckBoxGridRow(GEGrid, "Open Percentages", "Apply New Table",, 125)

    End Function

End Class
