' Builds the tank-specific part of a property grid and copies optimization data between tanks.
' FillJctTypeGrid first rewrites the elevation rows that are already in the grid. It then appends
' header sections and label/value rows built from this tank's properties, and finally hands the
' grid to the parent junction so it can add the common rows. Because rows are only ever appended,
' their on-screen order follows the order of the calls below. When GlobalMod.EXE_Mode is set,
' errors are skipped, so one failing row does not stop the rows after it.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CJctTank

    'Transient data

    Public Function FillJctTypeGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Parent As CJctCommon) As Object
        'The purpose of this function is to fill the portion of the GE Grid
        'that relates to particular junction type data
        If GlobalMod.EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim NoHeaders As Boolean
        Dim AddedRow As Boolean
        Dim Unspecified As String

        ' Placeholder shown in place of a value whose units string is missing, so the row still
        ' appears.
        Unspecified = "Unspecified"

        With GEGrid

            ' The loop walks backwards because RemoveItem shifts later rows up; walking forwards
            ' would skip the row after each removal. Column 3 holds the row label, and the result
            ' is one "Elevation" row in place of the inlet/outlet pair.
            For i = .Rows - 1 To 0 Step -1
                If .Cell(CellPropertySettings.flexcpText, i, 3) = "Inlet Elevation" Then
                    .TextMatrix(i, 3) = "Elevation"
                ElseIf .Cell(CellPropertySettings.flexcpText, i, 3) = "Outlet Elevation" Then
                    .RemoveItem(i)
                End If
            Next i

        End With

        NoHeaders = CommonControls.AddCheckBoxGridHeaderSection(GEGrid, "Tank Model", 0, 0, False)

        ' The reservoir-type rows, and the geometry rows further down, appear only when XTSEnabled
        ' is set or the application number is 9; the same test is repeated for the second block.
        If GlobalMod.XTSEnabled Or COMMON.GetAppNumber("") = 9 Then

            'Reservoir type
            AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Reservoir Type", GetTankTypeText(TankType), 0, 114, "", False, "")

            ' The known-parameters row appears only for a nonzero TankType. Note the case order: 2
            ' means level known and pressure calculated, 1 means the reverse. Any value other than
            ' 0, 1 or 2 adds no row.
            If TankType <> 0 Then
                Select Case KnownParametersInitially
                    Case 0
                        AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Known Parameters Initially", "Liquid Level and Surface Pressure", 0, 116, "", False, "")
                    Case 2
                        AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Known Parameters Initially", "Liquid Level Known, Surface Pressure To Be Calculated", 0, 116, "", False, "")
                    Case 1
                        AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Known Parameters Initially", "Surface Pressure Known, Liquid Level To Be Calculated", 0, 116, "", False, "")
                End Select
            End If

        End If

        ' The fluid name is trimmed before display; an empty name shows the placeholder.
        If Not EmptyString(FluidName) Then
            AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Fluid", FluidName.Trim, 0, 110, "", False, "")
        Else
            AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Fluid", Unspecified, 0, 110, "", False, "")
        End If


        ' Values are shown as the number, a space, then the units. For example, a value formatted
        ' as "14.7" with units "psia" reads "14.7 psia".
        If UnitsExist(SurfacePressureUnits) Then
            AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Pressure", ToSTR(SurfacePressure) & " " & SurfacePressureUnits, 0, 103, "", False, "")
        Else
            AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Pressure", Unspecified, 0, 103, "", False, "")
        End If

        ' Unlike pressure, temperature without units is shown as "Unspecified" only when heat
        ' transfer is modelled; otherwise the row is left out entirely.
        If UnitsExist(TemperatureUnits) Then
            AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Temperature", ToSTR(Temperature) & " " & TemperatureUnits, 0, 105, "", False, "")
        ElseIf IsHeatTransferModeled() Then
            AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Temperature", Unspecified, 0, 105, "", False, "")
        End If

        If GlobalMod.XTSEnabled Or COMMON.GetAppNumber("") = 9 Then

            ' For geometry rows without units, TankType 0 omits the row, while any TankType of 1
            ' or more shows the placeholder.
            If UnitsExist(TankElevationBottomUnits) Then
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Tank Bottom Elevation", ToSTR(TankElevationBottom) & " " & TankElevationBottomUnits, 0, 117, "", False, "")
            ElseIf TankType >= 1 Then
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Tank Bottom Elevation", Unspecified, 0, 117, "", False, "")
            End If

            If UnitsExist(TankHeightUnits) Then
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Tank Height", ToSTR(TankHeight) & " " & TankHeightUnits, 0, 118, "", False, "")
            ElseIf TankType >= 1 Then
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Tank Height", Unspecified, 0, 118, "", False, "")
            End If

            ' Only one area row is added. When volume data is enabled and TankType is at least 1,
            ' the row only reports whether mvarTankVolumeData holds points; otherwise the single
            ' uniform TankArea value is shown.
            If UseTankVolumeData > 0 And TankType >= 1 Then
                If mvarTankVolumeData.NumDataPoints > 0 Then
                    AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Non-Uniform Tank Area", "Apply New Tank Area Data", 0, 119, "", False, "")
                Else
                    AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Non-Uniform Tank Area", "Tank Area Data Does Not Exist", 0, 119, "", False, "")
                End If
            Else
                If UnitsExist(TankAreaUnits) Then
                    AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Tank Area", ToSTR(TankArea) & " " & TankAreaUnits, 0, 119, "", False, "")
                ElseIf TankType >= 1 Then
                    AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Tank Area", Unspecified, 0, 119, "", False, "")
                End If
            End If

            ' The polytropic constant is unitless, so no units are appended to it.
            If TankType = 2 Then
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Polytropic Constant", ToSTR(PolytropicConstant), 0, 120, "", False, "")
            ElseIf TankType = 2 Then
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Polytropic Constant", Unspecified, 0, 120, "", False, "")
            End If

            ' Maximum and minimum pressure are shown whenever their units exist, whatever the tank
            ' type; without units the placeholder appears only for TankType 2.
            If UnitsExist(PressureMaxUnits) Then
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Maximum Pressure", ToSTR(PressureMax) & " " & PressureMaxUnits, 0, 130, "", False, "")
            ElseIf TankType = 2 Then
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Maximum Pressure", Unspecified, 0, 130, "", False, "")
            End If

            If UnitsExist(PressureMinUnits) Then
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Minimum Pressure", ToSTR(PressureMin) & " " & PressureMinUnits, 0, 131, "", False, "")
            ElseIf TankType = 2 Then
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Minimum Pressure", Unspecified, 0, 131, "", False, "")
            End If

        End If

        If IsHeatTransferModeled() Then
            ' -1 is the integer form of True in Visual Basic; any other value, including 0, shows
            ' "Off".
            If BalanceEnergy = -1 Then
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Energy Balance", "On", 0, 106, "", False, "")
            Else
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Energy Balance", "Off", 0, 106, "", False, "")
            End If
        End If

        ' The concentration row is always added, unlike the energy row, which depends on heat
        ' transfer being modelled.
        If BalanceConcentration = -1 Then
            AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Concentration balance", "ON", 0, 107, "", False, "")
        Else
            AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Concentration balance", "OFF", 0, 107, "", False, "")
        End If

        NoHeaders = CommonControls.AddCheckBoxGridHeaderSection(GEGrid, "Loss Coefficients", 0, 0, False)

        ' This row always shows the same prompt text; it does not depend on any stored K factor
        ' data.
        AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "K Factor Data", "Apply New K Factor Data", 0, 108, "", False, "")

        ' The whole transient section, including its header, is added only when
        ' ShowTransientFeatures returns True.
        If ShowTransientFeatures() Then

            NoHeaders = CommonControls.AddCheckBoxGridHeaderSection(GEGrid, "Transient Data", 0, 0, False)

            ' TransientModel values 0 to 3 map to labels; any other value adds no row.
            Select Case TransientModel
                Case 0
                    AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Model", "None", 0, 121, "", False, "")
                Case 1
                    AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Model", "Liquid Elevation", 0, 121, "", False, "")
                Case 2
                    AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Model", "Surface Pressure", 0, 121, "", False, "")
                Case 3
                    AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Model", "Relief Pressure", 0, 121, "", False, "")
            End Select

            ' A negative event parameter is shown as "Undefined". The sign test reads the backing
            ' array, while the text lookup goes through the EventParameter property.
            If mvarEventParameter(0) < 0 Then
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "First Event", "Undefined", 0, 128, "", False, "")
            Else
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "First Event", GetEventText(EventParameter(0), False), 0, 128, "", False, "")
            End If
            If mvarEventParameter(1) < 0 Then
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Second Event", "Undefined", 0, 129, "", False, "")
            Else
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Second Event", GetEventText(EventParameter(1), False), 0, 129, "", False, "")
            End If

            ' AbsoluteTime values 0 to 3 pick the initiation label; other values add no row.
            Select Case AbsoluteTime
                Case 0
                    AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Start Time", 0, 127, "", False, "")
                Case 1
                    AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Single Event", 0, 127, "", False, "")
                Case 2
                    AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Cyclic Dual Events", 0, 127, "", False, "")
                Case 3
                    AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Sequential Dual Events", 0, 127, "", False, "")
            End Select

            ' Each transient data set is checked with YDataVaries(1) to decide whether its row
            ' shows the apply prompt or "None".
            If mvarTransientData(0).YDataVaries(1) Then
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "First Transient Data", "Apply New Transient Data", 0, 122, "", False, "")
            Else
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "First Transient Data", "None", 0, 122, "", False, "")
            End If
            If mvarTransientData(1).YDataVaries(1) Then
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Second Transient Data", "Apply New Transient Data", 0, 123, "", False, "")
            Else
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Second Transient Data", "None", 0, 123, "", False, "")
            End If
            ' A single row covers both transients: "Yes" if either repeat flag is set.
            If mvarRepeatTransient(0) Or mvarRepeatTransient(1) Then
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Repeat Transient", "Yes", 0, 126, "", False, "")
            Else
                AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Repeat Transient", "No", 0, 126, "", False, "")
            End If

            ' Only special conditions 0 and 1 produce a row.
            Select Case TransientSpecialCondition
                Case 0
                    AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Special Condition", "None", 0, 125, "", False, "")
                Case 1
                    AddedRow = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Special Condition", "Ignore Transient Data", 0, 125, "", False, "")
            End Select

        End If

        ' The "Optional" header must be added before FillEditGridJctCommon so that the common
        ' junction rows fall under it.
        NoHeaders = CommonControls.AddCheckBoxGridHeaderSection(GEGrid, "Optional", 0, 0, False)
        Parent.FillEditGridJctCommon(GEGrid, Parent, False)

    End Function

    ''' <summary>
    ''' Copies only the optimize flag; no other optimization fields are touched.
    ''' </summary>
    Public Sub CopyOptimizationData(ByRef OtherTank As CJctTank)
        'This routine copies the optimization data
        'to the entity object

        If GlobalMod.EXE_Mode Then On Error Resume Next

        ' If OtherTank is Nothing, reading OptimizeFlag raises an error. In EXE mode that error is
        ' skipped, so the assignment does not happen and mvarOptimizeFlag keeps its old value.
        With OtherTank
            mvarOptimizeFlag = .OptimizeFlag
        End With

    End Sub

End Class
