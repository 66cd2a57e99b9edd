' Builds the read-only property listing for a control valve junction in a C1 FlexGrid, and also
' supplies the valve's fully open loss coefficient and removes named constraints. FillJctTypeGrid
' first edits rows already in the grid. It then appends rows in a fixed order: the model section,
' the transient section only when XTSEnabled is true, and the optional section, which hands the
' common junction rows to the parent object. FullyOpenK turns a stored or table-derived Cv or Kv
' into a K through K_From_Cv_Or_Kv_Arrow. RemoveConstraint shifts the name array down and shrinks
' the count and the array together.
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CJctControlValve


    '*********************************************************************************************
    '
    ' Transient data
    '
    '*********************************************************************************************
    '
    '
    '*********************************************************************************************
    '
    ' Optional data
    '
    '*********************************************************************************************

    Public Function FillJctTypeGrid(ByRef GEGrid As C1FlexGridClassic, ByRef Parent As CJctCommon) As Object
        ' When EXE_Mode is true, a failing grid call is skipped and filling carries on with the
        ' next row; otherwise the error goes to the caller.
        If EXE_Mode = True Then On Error Resume Next

        Dim i As Integer
        Dim bret As Boolean
        Dim tstr As String
        Dim tUnits As String
        '
        tUnits = "Unspecified"
        With GEGrid
            ' Rename the inlet elevation row and remove the outlet elevation row
            For i = .Rows - 1 To 0 Step -1
                If .Cell(CellPropertySettings.flexcpText, i, 3) = "Inlet Elevation" Then
                    .TextMatrix(i, 3) = "Elevation"
                ElseIf .Cell(CellPropertySettings.flexcpText, i, 3) = "Outlet Elevation" Then
                    .RemoveItem(i)
                End If
            Next i
        End With

        ' Rows appear in the order of these calls, so moving a call moves its row in the listing.
        bret = AddCheckBoxGridHeaderSection(GEGrid, "Control Valve Model", 0, 0, False)
        ' ValveType values outside 0 to 3 add no type row. The control row appears only when
        ' UnitsExist(ControlUnits) is true. For example, with ControlValue 50, ControlUnits "psia"
        ' and Stagnation True, a PRV shows "50 psia (static)", assuming ToSTR renders 50 as "50".
        Select Case ValveType
            Case 0 ' Pressure reducing
                bret = AddCheckBoxGridRow(GEGrid, "Valve Type", "Pressure Reducing (PRV)", 0, 102, "", False, "")
                If UnitsExist(ControlUnits) = True Then
                    If Stagnation = False Then
                        bret = AddCheckBoxGridRow(GEGrid, "Control Pressure", ToSTR(ControlValue) & " " & ControlUnits & " (stagnation)", 0, 103, "", False, "")
                    Else
                        bret = AddCheckBoxGridRow(GEGrid, "Control Pressure", ToSTR(ControlValue) & " " & ControlUnits & " (static)", 0, 103, "", False, "")
                    End If
                End If
            Case 1 ' Pressure sustaining
                bret = AddCheckBoxGridRow(GEGrid, "Valve Type", "Pressure Sustaining (PSV)", 0, 103, "", False, "")
                If UnitsExist(ControlUnits) = True Then
                    If Stagnation = False Then
                        bret = AddCheckBoxGridRow(GEGrid, "Control Pressure", ToSTR(ControlValue) & " " & ControlUnits & " (stagnation)", 0, 103, "", False, "")
                    Else
                        bret = AddCheckBoxGridRow(GEGrid, "Control Pressure", ToSTR(ControlValue) & " " & ControlUnits & " (static)", 0, 103, "", False, "")
                    End If
                End If
            ' Flow and pressure drop setpoints carry only value and units, with no stagnation or
            ' static suffix.
            Case 2 ' Flow control
                bret = AddCheckBoxGridRow(GEGrid, "Valve Type", "Flow Control (FCV)", 0, 103, "", False, "")
                If UnitsExist(ControlUnits) = True Then
                    bret = AddCheckBoxGridRow(GEGrid, "Control Flow", ToSTR(ControlValue) & " " & ControlUnits, 0, 103, "", False, "")
                End If
            Case 3 ' Pressure drop control
                bret = AddCheckBoxGridRow(GEGrid, "Valve Type", "Pressure Drop Control (PDCV)", 0, 103, "", False, "")
                If UnitsExist(ControlUnits) = True Then
                    bret = AddCheckBoxGridRow(GEGrid, "Control Pressure Drop", ToSTR(ControlValue) & " " & ControlUnits, 0, 103, "", False, "")
                End If
        End Select
        
        ' The Always Control row is always added, showing Yes or No.
        If AlwaysControl = True Then
            bret = AddCheckBoxGridRow(GEGrid, "Always Control (add pressure if necessary)", "Yes", 0, 132, "", False, "")
        Else
            bret = AddCheckBoxGridRow(GEGrid, "Always Control (add pressure if necessary)", "No", 0, 132, "", False, "")
        End If
            
        If UseDefaultFailureAction = True Then
            bret = AddCheckBoxGridRow(GEGrid, "Action if Setpoint Not Achievable", "Default", 0, 104, "", False, "")
        Else
            ' The custom action string joins an inlet half and an outlet half. For example,
            ' FailureActionInlet 0 and FailureActionOutlet 1 give "Open if insufficient
            ' upstream/Close if excessive downstream"; any nonzero value reads as Close.
            tstr = ""
            If FailureActionInlet = 0 Then tstr = tstr & "Open if insufficient upstream" Else tstr = tstr & "Close if insufficient upstream"
            If FailureActionOutlet = 0 Then tstr = tstr & "/Open if excessive downstream" Else tstr = tstr & "/Close if excessive downstream"
            bret = AddCheckBoxGridRow(GEGrid, "Control Failure Action", tstr, 0, 104, "", False, "")
        End If
            
        ' LossType -1 shows no loss, 0 shows Cv and 7 shows Kv, and every other value is shown as
        ' K. The Xt row is added only when the Cv or Kv is typed in rather than taken from the
        ' table.
        If LossType = -1 Then
            bret = AddCheckBoxGridRow(GEGrid, "Full Open Loss Type", "No Loss", 0, 105, "", False, "")
        ElseIf LossType = 0 Then
            If CvKvFromTable = False Then
                bret = AddCheckBoxGridRow(GEGrid, "Full Open Loss Type", "Cv = " & ToSTR(FullOpenLoss), 0, 105, "", False, "")
                bret = AddCheckBoxGridRow(GEGrid, "Full Open Xt", "Xt = " & ToSTR(FullOpenXt), 0, 137, "", False, "")
            Else
                bret = AddCheckBoxGridRow(GEGrid, "Full Open Loss Type", "Cv from Table = " & ToSTR(FullOpenLoss), 0, 105, "", False, "")
            End If
        ElseIf LossType = 7 Then
            If CvKvFromTable = False Then
                bret = AddCheckBoxGridRow(GEGrid, "Full Open Loss Type", "Kv = " & ToSTR(FullOpenLoss), 0, 105, "", False, "")
                bret = AddCheckBoxGridRow(GEGrid, "Full Open Xt", "Xt = " & ToSTR(FullOpenXt), 0, 137, "", False, "")
            Else
                bret = AddCheckBoxGridRow(GEGrid, "Full Open Loss Type", "Kv from Table = " & ToSTR(FullOpenLoss), 0, 105, "", False, "")
            End If
        Else
            bret = AddCheckBoxGridRow(GEGrid, "Full Open Loss Type", "K = " & ToSTR(FullOpenLoss), 0, 105, "", False, "")
        End If
        ' The override row is added only when overrides are enabled, and an OverrideFunction not
        ' listed below adds nothing.
        If UseControlValveOverrides Then
            Select Case OverrideFunction
                Case cvoverrideFunctionEnum.cvoverrideFunctionNone
                    bret = AddCheckBoxGridRow(GEGrid, "Override Function", "No Override", 0, 135, "", False, "")
                Case cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure
                    bret = AddCheckBoxGridRow(GEGrid, "Override Function", "Low Inlet Pressure = " & ToSTR(OverrideValue) & " " & OverrideUnits, 0, 135, "", False, "")
                Case cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure
                    bret = AddCheckBoxGridRow(GEGrid, "Override Function", "High Outlet Pressure = " & ToSTR(OverrideValue) & " " & OverrideUnits, 0, 135, "", False, "")
                Case cvoverrideFunctionEnum.cvoverrideFunctionHighFlow
                    bret = AddCheckBoxGridRow(GEGrid, "Override Function", "High Flowrate = " & ToSTR(OverrideValue) & " " & OverrideUnits, 0, 135, "", False, "")
            End Select
        End If

        ' transient data
        If XTSEnabled = True Then
            bret = AddCheckBoxGridHeaderSection(GEGrid, "Transient Data", 0, 0, False)

            ' A negative value in the backing array marks the event as undefined; otherwise the
            ' value read through EventParameter is turned into text by GetEventText.
            If mvarEventParameter(0) < 0 Then
                bret = AddCheckBoxGridRow(GEGrid, "First Event", "Undefined", 0, 130, "", False, "")
            Else
                bret = AddCheckBoxGridRow(GEGrid, "First Event", GetEventText(EventParameter(0), False), 0, 130, "", False, "")
            End If
            If mvarEventParameter(1) < 0 Then
                bret = AddCheckBoxGridRow(GEGrid, "Second Event", "Undefined", 0, 131, "", False, "")
            Else
                bret = AddCheckBoxGridRow(GEGrid, "Second Event", GetEventText(EventParameter(1), False), 0, 131, "", False, "")
            End If
            ' AbsoluteTime values outside 0 to 3 add no initiation row.
            Select Case AbsoluteTime
                Case 0 ' Start time
                    bret = AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Start Time", 0, 129, "", False, "")
                Case 1 ' Single event
                    bret = AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Single Event", 0, 129, "", False, "")
                Case 2 ' Cyclic dual events
                    bret = AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Cyclic Dual Events", 0, 129, "", False, "")
                Case 3 ' Sequential dual events
                    bret = AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Sequential Dual Events", 0, 129, "", False, "")
            End Select
            ' Whether YDataVaries(1) is set on each transient data set decides between "Apply New
            ' Transient Data" and "None".
            If mvarTransientData(0).YDataVaries(1) Then
                bret = AddCheckBoxGridRow(GEGrid, "First Transient Data", "Apply New Transient Data", 0, 122, "", False, "")
            Else
                bret = AddCheckBoxGridRow(GEGrid, "First Transient Data", "None", 0, 122, "", False, "")
            End If
            If mvarTransientData(1).YDataVaries(1) Then
                bret = AddCheckBoxGridRow(GEGrid, "Second Transient Data", "Apply New Transient Data", 0, 123, "", False, "")
            Else
                bret = AddCheckBoxGridRow(GEGrid, "Second Transient Data", "None", 0, 123, "", False, "")
            End If
            ' A single Yes covers both events, shown when either repeat flag is set.
            If mvarRepeatTransient(0) Or mvarRepeatTransient(1) Then
                bret = AddCheckBoxGridRow(GEGrid, "Repeat Transient", "Yes", 0, 128, "", False, "")
            Else
                bret = AddCheckBoxGridRow(GEGrid, "Repeat Transient", "No", 0, 128, "", False, "")
            End If
            Select Case TransientSpecialCondition
                Case 0 ' None
                    bret = AddCheckBoxGridRow(GEGrid, "Transient Special Condition", "None", 0, 127, "", False, "")
                Case 1 ' Ignore transient data
                    bret = AddCheckBoxGridRow(GEGrid, "Transient Special Condition", "Ignore Transient Data", 0, 127, "", False, "")
            End Select
        End If
        bret = AddCheckBoxGridHeaderSection(GEGrid, "Optional", 0, 0, False)

        ' The parent's common rows are placed right after the Optional header and before the
        ' special condition row.
        Parent.FillEditGridJctCommon(GEGrid, Parent, False)

        ' SpecialCondition is read from the parent, and a value outside 0 to 2 adds no row.
        Select Case Parent.SpecialCondition
            Case 0 ' None
                bret = AddCheckBoxGridRow(GEGrid, "Special Condition", "None", 0, 101, "", False, "")
            Case 1 ' Closed
                bret = AddCheckBoxGridRow(GEGrid, "Special Condition", "Closed", 0, 101, "", False, "")
            Case 2 ' Open
                bret = AddCheckBoxGridRow(GEGrid, "Special Condition", "Fully Open - No Control", 0, 101, "", False, "")
        End Select
        ' The Open Percentages row is added with the same text whatever the table holds.
        bret = AddCheckBoxGridRow(GEGrid, "Open Percentages", "Apply New Table", 0, 107, "", False, "")

End Function

    ''' <summary>
    ''' Returns the fully open K for the loss types handled below, using the flow rate mdot for the
    ''' Cv and Kv conversion.
    ''' </summary>
    Public Function FullyOpenK(ByRef JctIndex As Integer, ByRef mdot As Double) As Single
        ' Purpose: Calculate the fully open loss coefficient from the given loss type
        Dim Pindex As Integer
        Dim FOL As Single
        Dim FOXt As Single

        Select Case LossType
            Case 0, 7 '(Cv or Kv)
                ' The pipe index comes from the parent junction's first pipe; a zero index leads
                ' to the -1 result below.
                Pindex = JctObj(ParentJctIndex).PipeIndex(1)
                If CvKvFromTable = 0 Then
                    FOL = FullOpenLoss
                    FOXt = FullOpenXt
                Else
                    ' When the table is used, the value at 100 percent open is read, with column 1
                    ' giving the Cv or Kv and column 3 giving the Xt.
                    FOL = OpenPctInfo.GetInterpolatedValue(100, 1, True, False, 0)
                    FOXt = OpenPctInfo.GetInterpolatedValue(100, 3, True, False, 0)
                End If
                ' A zero or negative Xt is replaced by 1.0, so the conversion never receives a
                ' non-positive Xt.
                If FOXt <= 0 Then FOXt = 1.0

                ' Conversion needs both a positive Cv or Kv and a nonzero pipe index. The Cv and
                ' Kv branches make the identical call.
                If FOL > 0 And (Pindex <> 0) Then
                    If LossType = 0 Then 'Cv
                        FullyOpenK = K_From_Cv_Or_Kv_Arrow(JctIndex, mdot, FOL, FOXt)
                    Else 'Kv
                        FullyOpenK = K_From_Cv_Or_Kv_Arrow(JctIndex, mdot, FOL, FOXt)
                    End If
                Else    'User must use open pct table. No FOL supplied.
                    ' -1 tells the caller that no fully open value could be derived.
                    FullyOpenK = -1
                End If
            ' Loss type 1 returns the stored FullOpenLoss unchanged; any type not listed here
            ' leaves the result unassigned, so the Single default of 0 is returned.
            Case 1 'Kfo
                FullyOpenK = FullOpenLoss
        End Select
    End Function

    ''' <summary>
    ''' Names are kept in an array whose upper bound equals mvarNumConstraints, and removal keeps
    ''' that relationship after the shrink.
    ''' </summary>
    Public Function RemoveConstraint(ByRef ConstraintName As String, ByRef ConstraintIndex As Integer) As Boolean
        ' *********************************************************************************************
        ' Comments: This function removes a constraint from the control valve.
        ' Inputs:   ConstraintName - The name of the constraint. (eg: "PIPE 17")
        '           ConstraintIndex - The index of the constraint.
        ' Outputs:  Boolean - T/F.
        ' *********************************************************************************************
        Dim j As Integer

        ' In EXE_Mode errors are skipped so removal continues past a failing step.
        If EXE_Mode = True Then On Error Resume Next

        ' Start by removing the constraint from its spot in the name array.
        If ConstraintIndex < mvarNumConstraints Then
            ' Overlap the string following the one to be deleted.
            For j = ConstraintIndex To mvarNumConstraints - 1
                ' Each name from ConstraintIndex upward moves one slot down. For example, with a
                ' count of 3 and index 1, name(1) takes name(2) and name(2) takes name(3); j ends
                ' at 3, name(3) is blanked, the count becomes 2 and the array is cut to upper
                ' bound 2.
                mvarConstraintName(j) = mvarConstraintName(j + 1)
            Next j
        End If
        
        ' Blank the last entry.
        mvarConstraintName(j) = ""
        ' Lower the number of constraints by one.
        mvarNumConstraints = mvarNumConstraints - 1
        ' Size the array.
        ReDim Preserve mvarConstraintName(mvarNumConstraints)
   End Function

End Class
