' Builds the junction's property grid and manages its cost items and solver values. FillEditGrid
' clears the C1 grid and appends rows in a fixed order: general data, type-specific rows from
' mvarInternalType, cost rows, design alerts, notes. The rows are written through shared helper
' functions, and some combo-list text is kept in module fields. AddCost grows or updates the
' one-based mvarCostItem array. The solver and transient methods hand their work straight to
' mvarInternalType, so that object must exist before they are called.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class CJctCommon

    '*** Start of Data Storage Variables ***

    '*** End of Data Storage Variables ***

    '*** Start of Analysis Variables ***

    '*** End of Analysis Variables ***

    Private Function ClearErrorArray()

        ' Resets the error count to zero and allocates a fresh two-element array (indices 0 and
        ' 1), dropping all previously stored messages.
        mvarNumErrorArray = 0
        mvarErrorArray = New String(1) {}
        Return vbNullString

    End Function

    ''' <summary>
    ''' Rebuilds the whole grid on each call. Every AddCheckBoxGridRow call appends one row, so the
    ''' order of calls below is the row order the user sees, and each row passes a numeric parameter
    ''' id (for example 5 for inlet elevation, 30 for design alerts) alongside its label and value.
    ''' </summary>
    Public Function FillEditGrid(ByRef GEGrid As C1FlexGridClassic) As Boolean

        'fill in the flex grid at right with Arrow's data

        Dim ResultBool As Boolean
        Dim DummyBool As Boolean
        Dim FillOkay As Boolean
        Dim TScol As Integer
        Dim rowNum As Integer
        Dim FoundProblem As Boolean
        Dim SectionBool As Boolean
        Dim CanExpand As Boolean
        Dim LocalRowCount As Integer
        Dim GSCParam As Integer
        Dim LocalCombo As String
        Dim ExcludeVarNum As Boolean
        Dim MaintFound As Boolean
        Dim LocalDuration As String

        ' In EXE_Mode a failure in any helper skips that statement and the build continues, so a
        ' bad row leaves a gap rather than aborting the grid.
        If EXE_Mode Then On Error Resume Next

        LocalCombo = "Unspecified"

        With GEGrid
            ' Clearing to zero rows means repeated calls never duplicate rows; everything after
            ' this only appends.
            .Rows = 0

            'now add the data
            SectionBool = AddCheckBoxGridHeaderSection(GEGrid, "General Data", 0, 0, False)
            CanExpand = AddCheckBoxGridRow(GEGrid, "Name", mvarName, 0, 2, "", False, "")

            '--------------------------------------------------------------
            If Not EmptyString(CustomName) Then

                'if this is a valve and the source is not custom don't show the database!
                If JctType = 8 Then
                    If JValve.ValveSource = valveSourceEnum.valveSourceUser Then
                        CanExpand = AddCheckBoxGridRow(GEGrid, "Database Source", CustomName, 0, 3, "", False, "")
                    End If
                Else
                    ' For every junction type other than 8, the database source row appears
                    ' whenever CustomName is non-empty.
                    CanExpand = AddCheckBoxGridRow(GEGrid, "Database Source", CustomName, 0, 3, "", False, "")
                End If

            End If
            '--------------------------------------------------------------


            If UnitsExist(mvarElevationUnits) Then
                ' Elevation rows appear only when elevation units are set. Without a second
                ' elevation the outlet row shows fixed text and carries parameter 17; with one it
                ' shows mvarElevationOut in the same units and carries parameter 16.
                If Not SecondElevationUsed Then
                    CanExpand = AddCheckBoxGridRow(GEGrid, "Inlet Elevation", ToSTR(mvarElevation) & " " & mvarElevationUnits, 0, 5, "", False, "")
                    CanExpand = AddCheckBoxGridRow(GEGrid, "Outlet Elevation", "Set Outlet Elev. Equal To Inlet", 0, 17, "", False, "")
                Else
                    CanExpand = AddCheckBoxGridRow(GEGrid, "Inlet Elevation", ToSTR(mvarElevation) & " " & mvarElevationUnits, 0, 5, "", False, "")
                    CanExpand = AddCheckBoxGridRow(GEGrid, "Outlet Elevation", ToSTR(mvarElevationOut) & " " & mvarElevationUnits, 0, 16, "", False, "")
                End If
            End If

            If Not mvarInternalType Is Nothing Then
                ' Type-specific rows are inserted here, between elevation and cost rows. When
                ' mvarInternalType is Nothing they are simply omitted.
                FillOkay = mvarInternalType.FillJctTypeGrid(GEGrid, Me)
            End If

            ' The entire cost section (cost databases, multipliers, max-cost groups, service
            ' duration) is skipped when automated sizing is used anywhere.
            If Not IsAutomatedSizingUsedAny() Then

                If ShowFullCostInfo() Then

                    '-------------------------------
                    geJctCostDBComboText = GetGEJctGridComboListText(0)
                    ' The row text has three cases: "All Connected" when every cost database is
                    ' selected, otherwise the count, e.g. 2 gives "2 Selected", or "None" at zero.
                    ' The combo text is fetched again on each fill and stored in a field.
                    If IsAllCostDBsSelected(False) Then
                        CanExpand = AddCheckBoxGridRow(GEGrid, "Cost Database", "All Connected", 6, 19, geJctCostDBComboText, False, "")
                    Else
                        If mvarNumCostDBsUsed > 0 Then
                            CanExpand = AddCheckBoxGridRow(GEGrid, "Cost Database", ToSTR(mvarNumCostDBsUsed) & " Selected", 6, 19, geJctCostDBComboText, False, "")
                        Else
                            CanExpand = AddCheckBoxGridRow(GEGrid, "Cost Database", "None", 6, 19, geJctCostDBComboText, False, "")
                        End If
                    End If
                    '------------------------------

                End If

                ' The energy cost database row is shown only for junction type 17 when the main
                ' form is in pump-energy cost mode. It uses the True flavour of
                ' IsAllCostDBsSelected and the energy database count.
                If JctType = 17 And FORMMDI.costcalcMode = costcalcmodeEnum.costcalcPumpEnergy Then

                    '-------------------------------
                    geJctEnergyCostDBComboText = GetGEJctGridComboListText(0)
                    If IsAllCostDBsSelected(True) Then
                        CanExpand = AddCheckBoxGridRow(GEGrid, "Energy Cost Database", "All Connected", 7, 20, geJctEnergyCostDBComboText, False, "")
                    Else
                        If mvarNumEnergyCostDBsUsed > 0 Then
                            CanExpand = AddCheckBoxGridRow(GEGrid, "Energy Cost Database", ToSTR(mvarNumEnergyCostDBsUsed) & " Selected", 7, 20, geJctEnergyCostDBComboText, False, "")
                        Else
                            CanExpand = AddCheckBoxGridRow(GEGrid, "Energy Cost Database", "None", 7, 20, geJctEnergyCostDBComboText, False, "")
                        End If
                    End If
                    '------------------------------

                End If

                If ShowFullCostInfo() Then

                    '------------------------------
                    For rowNum = 1 To mvarNumCostMults

                        'select gsc # for type
                        Select Case mvarCostMultType(rowNum)
                            Case optobjCostTypeEnum.optobjCostTypeMaterial
                                ' Each cost type maps to its own parameter id: material 21,
                                ' installation 22, maintenance 23, operation 24. A type outside
                                ' these four leaves GSCParam at its previous value.
                                GSCParam = 21
                            Case optobjCostTypeEnum.optobjCostTypeInstallation
                                GSCParam = 22
                            Case optobjCostTypeEnum.optobjCostTypeMaintenance
                                GSCParam = 23
                            Case optobjCostTypeEnum.optobjCostTypeOperation
                                GSCParam = 24
                        End Select

                        ' One units setting applies to all multipliers; with "Percent" a value of
                        ' 15 is shown as ToSTR's text followed by "%", otherwise the bare number.
                        If mvarCostMultUnits = "Percent" Then
                            CanExpand = AddCheckBoxGridRow(GEGrid, GetObjectiveCostTypeName(mvarCostMultType(rowNum), False) & " Cost Multiplier", ToSTR(mvarCostMultValue(rowNum)) & "%", 0, GSCParam, "", False, "")
                        Else
                            CanExpand = AddCheckBoxGridRow(GEGrid, GetObjectiveCostTypeName(mvarCostMultType(rowNum), False) & " Cost Multiplier", ToSTR(mvarCostMultValue(rowNum)), 0, GSCParam, "", False, "")
                        End If

                    Next rowNum

                    If JctType = 17 Or JctType = 9 Then


                        'for pump and tank junctions only
                        '---------------------------

                        FoundProblem = False
                        ExcludeVarNum = False
                        MaintFound = False

                        ' Each group entry of material, installation or maintenance type writes a
                        ' row (parameters 25, 26, 27) showing the group name or "None", and sets
                        ' that type's flag; other types are ignored. A type with two entries gets
                        ' two rows.
                        For rowNum = 1 To mvarNumMaxCostGps
                            Select Case mvarMaxCostGroupType(rowNum)
                                Case optobjCostTypeEnum.optobjCostTypeMaterial
                                    If Not EmptyString(mvarMaxCostGroupName(rowNum)) Then
                                        CanExpand = AddCheckBoxGridRow(GEGrid, "Max " & GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial, False) & " Cost From Group", mvarMaxCostGroupName(rowNum), 0, 25, "", False, "")
                                    Else
                                        CanExpand = AddCheckBoxGridRow(GEGrid, "Max " & GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial, False) & " Cost From Group", "None", 0, 25, "", False, "")
                                    End If
                                    FoundProblem = True
                                Case optobjCostTypeEnum.optobjCostTypeInstallation
                                    If Not EmptyString(mvarMaxCostGroupName(rowNum)) Then
                                        CanExpand = AddCheckBoxGridRow(GEGrid, "Max " & GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeInstallation, False) & " Cost From Group", mvarMaxCostGroupName(rowNum), 0, 26, "", False, "")
                                    Else
                                        CanExpand = AddCheckBoxGridRow(GEGrid, "Max " & GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeInstallation, False) & " Cost From Group", "None", 0, 26, "", False, "")
                                    End If
                                    ExcludeVarNum = True
                                Case optobjCostTypeEnum.optobjCostTypeMaintenance
                                    If Not EmptyString(mvarMaxCostGroupName(rowNum)) Then
                                        CanExpand = AddCheckBoxGridRow(GEGrid, "Max " & GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaintenance, False) & " Cost From Group", mvarMaxCostGroupName(rowNum), 0, 27, "", False, "")
                                    Else
                                        CanExpand = AddCheckBoxGridRow(GEGrid, "Max " & GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaintenance, False) & " Cost From Group", "None", 0, 27, "", False, "")
                                    End If
                                    MaintFound = True
                            End Select

                        Next rowNum

                        'should really wait until all of the gps
                        'are checked until giving the none results
                        If Not FoundProblem Then
                            ' After the loop, a "None" row is added for each of the three types no
                            ' entry set. Example: only an installation group "G1" yields rows
                            ' installation "G1", then material "None", then maintenance "None".
                            CanExpand = AddCheckBoxGridRow(GEGrid, "Max " & GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial, False) & " Cost From Group", "None", 0, 25, "", False, "")
                        End If

                        If ExcludeVarNum = False Then
                            CanExpand = AddCheckBoxGridRow(GEGrid, "Max " & GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeInstallation, False) & " Cost From Group", "None", 0, 26, "", False, "")
                        End If
                        If MaintFound = False Then
                            CanExpand = AddCheckBoxGridRow(GEGrid, "Max " & GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaintenance, False) & " Cost From Group", "None", 0, 27, "", False, "")
                        End If

                    End If

                    '------------------------------
                    If ServiceStart <> -9999.0! Then
                        ' -9999 marks an unset service start or end; it is shown as "None" instead
                        ' of a number with ServiceUnits.
                        CanExpand = AddCheckBoxGridRow(GEGrid, "Service Duration Start", ToSTR(ServiceStart) & " " & ServiceUnits, 0, 28, "", False, "")
                    Else
                        CanExpand = AddCheckBoxGridRow(GEGrid, "Service Duration Start", "None", 0, 28, "", False, "")
                    End If

                    If ServiceEnd <> -9999.0! Then
                        CanExpand = AddCheckBoxGridRow(GEGrid, "Service Duration End", ToSTR(ServiceEnd) & " " & ServiceUnits, 0, 29, "", False, "")
                    Else
                        CanExpand = AddCheckBoxGridRow(GEGrid, "Service Duration End", "None", 0, 29, "", False, "")
                    End If

                End If

            End If

            SectionBool = AddCheckBoxGridHeaderSection(GEGrid, "Design Alerts", 0, 0, False)
            geJctDesignLimitsComboText = GetGEJctGridComboListText(0) 'this makes it return 1000 first
            ' Zero alerts show "(none)"; 3 alerts show "( 3 defined )".
            If NumDesignAlerts = 0 Then
                CanExpand = AddCheckBoxGridRow(GEGrid, "Design Alerts", "(none)", 3, 30, geJctDesignLimitsComboText, False, "")
            Else
                CanExpand = AddCheckBoxGridRow(GEGrid, "Design Alerts", "( " & ToSTR(NumDesignAlerts) & " defined )", 3, 30, geJctDesignLimitsComboText, False, "")
            End If

            'notes section
            SectionBool = AddCheckBoxGridHeaderSection(GEGrid, "Notes", 0, 0, False)
            geJctNotesComboText = GetGEJctGridComboListText(0)
            ' Notes are read from this junction's own Notes.
            If EmptyString(Notes) Then
                ' The notes row reports only whether notes exist, never their text.
                LocalDuration = "No Notes"
            Else
                LocalDuration = "New Notes"
            End If
            CanExpand = AddCheckBoxGridRow(GEGrid, "Notes", LocalDuration, 2, 8, geJctNotesComboText, False, "")

            'now set the col widths
            .ColWidth(0) = 20
            ' Column 0 gets a fixed width of 20; the remaining columns are auto-sized from
            ' content, with extra-space arguments of 10, 20 and 5.
            .AutoSizeCols(1, 1, 10)
            .AutoSizeCols(2, 2, 20)
            .AutoSizeCols(3, .Cols - 1, 5)

        End With

        Return ResultBool

    End Function

    ''' <summary>
    ''' Adds LocalCostItem at the end of the one-based array, or, when AllowOnlyUniqueCosts is set,
    ''' replaces the first existing item with the same CostID. Example: with 3 items and a match at
    ''' index 2, the item is replaced and the count stays 3; with no match the count becomes 4.
    ''' </summary>
    Public Sub AddCost(ByRef LocalCostItem As CCostItem, Optional ByRef AllowOnlyUniqueCosts As Boolean = False)
        'adds a cost item to a junction
        'add or fill cost array
        Dim sCtr As Integer
        Dim LocalOccurNum As Integer

        If EXE_Mode Then On Error Resume Next

        ' Zero means "no match found"; because the array is one-based, any real match index is 1
        ' or more.
        LocalOccurNum = 0

        'are we allowing only one of each costid in a junction?
        If AllowOnlyUniqueCosts Then

            'check for occurence of cost id in junction cost array
            For sCtr = 1 To mvarNumCostItems
                If mvarCostItem(sCtr).CostID = LocalCostItem.CostID Then
                    LocalOccurNum = sCtr
                    Exit For
                End If
            Next sCtr

        End If

        ' ReDim Preserve grows the array by exactly one slot per new item, keeping the upper bound
        ' equal to mvarNumCostItems.
        If LocalOccurNum = 0 Then
            'complete new addition
            mvarNumCostItems = mvarNumCostItems + 1

            'resize cost array
            ReDim Preserve mvarCostItem(mvarNumCostItems)

            'place new cost item at end of cost array
            mvarCostItem(mvarNumCostItems) = LocalCostItem
        Else
            'cost already present - simply replace it
            mvarCostItem(LocalOccurNum) = LocalCostItem
        End If


    End Sub

    ''' <summary>
    ''' Pure pass-through. Unlike FillEditGrid there is no Nothing check, so mvarInternalType must
    ''' be set before this is called.
    ''' </summary>
    Public Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ResetFlag As Boolean = False)
        '-----------------------------------------------------------
        '  Purpose: Transfers all Batch Solver Variables to User Variables
        '  Inputs:  As described above
        '-----------------------------------------------------------
        mvarInternalType.TransferSolverValuesToUser(solverValueType, GSCParameter, ResetFlag)
    End Sub

    ''' <summary>
    ''' Forwards the value type, parameter id and value unchanged to the internal type, which does
    ''' the actual transfer.
    ''' </summary>
    Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ValueToSet As Single = 0.0#)

        mvarInternalType.TransferXTSAndGSCValuesToSolver(solverValueType, GSCParameter, ValueToSet)
    End Sub

    ''' <summary>
    ''' The result comes entirely from the internal type. With the defaults, parameter 0 and value 0
    ''' are passed through as given.
    ''' </summary>
    Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0.0#) As Single
        '-----------------------------------------------------------
        '  Purpose: Retrieves solver values based on the GSC ID via sidView or
        '       alternatively lets you bypass and feed the variables to convert
        '       directly and get the result back you need.
        '  Inputs:  As described above.
        '-----------------------------------------------------------
        Dim localGetSolverValueInUserUnits As Single

        localGetSolverValueInUserUnits = mvarInternalType.GetSolverValueInUserUnits(solverValueType, GSCParameter, ReturnUnits, SolverValue)

        Return localGetSolverValueInUserUnits
    End Function

    ''' <summary>
    ''' The internal type is updated first, so the condition copied below reflects any change that
    ''' update made to SpecialConditionSolver for this time step.
    ''' </summary>
    Public Sub TransientUpdate()

        mvarInternalType.TransientUpdate()
        ' Copies the solver's special condition into the per-time-step field after the update;
        ' reversing these two lines would copy the value from before the update.
        SpecialConditionForTimeStep = SpecialConditionSolver

    End Sub


End Class
