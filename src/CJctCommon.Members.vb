' Keeps the junction's type-specific object and the model data parameters chosen for each junction
' type, and builds the junction's popup text, model data grid rows and single parameter values.
' JctTypeObjFor maps a type number to the field that InitializeJctType fills, and every model data
' method reaches the type object through it. Parameters common to all junctions are answered from
' this class's own fields; every other parameter id is passed on, late bound, to the type object.
' MakeTempMDSettings and ResetMDToTempSettings share mvarMDStore, so a reset does nothing unless a
' snapshot was taken first. The cost helpers keep 1-based lists whose counts bound every loop over
' them.
Option Strict Off
Option Explicit On

Partial Class CJctCommon

    ' Model data parameters of each junction type saved by MakeTempMDSettings, keyed by type number.
    Private mvarMDStore As Dictionary(Of Integer, Integer())

    ''' <summary>
    ''' Makes this junction one of the given type: drops the type object it held, creates a new one
    ''' for LocalJctType and lets SetInteralToJctType initialize it (name, pipe lists, version).
    ''' </summary>
    Public Sub InitializeJctType(ByVal LocalJctType As Integer)
        ' In EXE mode a failing statement is skipped and the next one runs, so an error in a
        ' constructor still lets SetInteralToJctType run.
        If EXE_Mode Then On Error Resume Next
        ReleaseInternalType()
        ' An unknown LocalJctType matches no Case, so no field is set, but SetInteralToJctType is
        ' still called with that number.
        Select Case LocalJctType
            Case JunctionTypeEnum.AREA_CHANGE
                mvarAreaChange = New CJctAreaChange
            Case JunctionTypeEnum.BRANCH
                mvarBranch = New CJctBranch
            Case JunctionTypeEnum.CHECK_VALVE
                mvarCheckValve = New CJctCheckValve
            Case JunctionTypeEnum.CONTROL_VALVE
                mvarControlValve = New CJctControlValve
            Case JunctionTypeEnum.DEAD_END
                mvarDeadEnd = New CJctDeadEnd
            Case JunctionTypeEnum.ELBOW
                mvarElbow = New CJctElbow
            Case JunctionTypeEnum.FLOW_KNOWN
                mvarFlowKnown = New CJctFlowKnown
            Case JunctionTypeEnum.GENCOMP
                mvarGenComp = New CJctGenComp
            Case JunctionTypeEnum.HEAT_EXCH
                mvarHeatExch = New CJctHeatExch
            Case JunctionTypeEnum.ORIFICE
                mvarOrifice = New CJctOrifice
            Case JunctionTypeEnum.PRESSURE_KNOWN
                mvarPressureKnown = New CJctPressureKnown
            Case JunctionTypeEnum.PUMP
                mvarPump = New CJctPump
            Case JunctionTypeEnum.RELIEF_VALVE
                mvarReliefValve = New CJctReliefValve
            Case JunctionTypeEnum.SCREEN_LOSS
                mvarScreen = New CJctScreen
            Case JunctionTypeEnum.SEPARATOR_JCT
                mvarSeparator = New CJctSeparator
            Case JunctionTypeEnum.SPRAY
                mvarSpray = New CJctSpray
            Case JunctionTypeEnum.TANK
                mvarTank = New CJctTank
            Case JunctionTypeEnum.TEE_AND_WYE
                mvarTeeWye = New CJctTeeWye
            Case JunctionTypeEnum.THREE_WAY_VALVE
                mvarThreeWayValve = New CJctThreeWayValve
            Case JunctionTypeEnum.VALVE
                mvarValve = New CJctValve
            Case JunctionTypeEnum.VENTURI
                mvarVenturi = New CJctVenturi
        End Select
        ' Runs after the field for the new type has been assigned, so the initialization can reach
        ' the new object.
        SetInteralToJctType(LocalJctType, True)
    End Sub

    ''' <summary>The type object for a junction type number, Nothing for an unknown type.</summary>
    Private Function JctTypeObjFor(ByVal LocalJctType As Integer) As Object
        ' Each Case returns the field that the matching Case of InitializeJctType fills. Callers
        ' treat a Nothing result as meaning the junction holds no object for that type.
        Select Case LocalJctType
            Case JunctionTypeEnum.AREA_CHANGE : Return mvarAreaChange
            Case JunctionTypeEnum.BRANCH : Return mvarBranch
            Case JunctionTypeEnum.CHECK_VALVE : Return mvarCheckValve
            Case JunctionTypeEnum.CONTROL_VALVE : Return mvarControlValve
            Case JunctionTypeEnum.DEAD_END : Return mvarDeadEnd
            Case JunctionTypeEnum.ELBOW : Return mvarElbow
            Case JunctionTypeEnum.FLOW_KNOWN : Return mvarFlowKnown
            Case JunctionTypeEnum.GENCOMP : Return mvarGenComp
            Case JunctionTypeEnum.HEAT_EXCH : Return mvarHeatExch
            Case JunctionTypeEnum.ORIFICE : Return mvarOrifice
            Case JunctionTypeEnum.PRESSURE_KNOWN : Return mvarPressureKnown
            Case JunctionTypeEnum.PUMP : Return mvarPump
            Case JunctionTypeEnum.RELIEF_VALVE : Return mvarReliefValve
            Case JunctionTypeEnum.SCREEN_LOSS : Return mvarScreen
            Case JunctionTypeEnum.SEPARATOR_JCT : Return mvarSeparator
            Case JunctionTypeEnum.SPRAY : Return mvarSpray
            Case JunctionTypeEnum.TANK : Return mvarTank
            Case JunctionTypeEnum.TEE_AND_WYE : Return mvarTeeWye
            Case JunctionTypeEnum.THREE_WAY_VALVE : Return mvarThreeWayValve
            Case JunctionTypeEnum.VALVE : Return mvarValve
            Case JunctionTypeEnum.VENTURI : Return mvarVenturi
        End Select
        ' Reached only for a number that no Case handles.
        Return Nothing
    End Function

    ''' <summary>Empties the list of (energy) cost databases the junction uses.</summary>
    Public Sub ClearAllCostDBs(Optional ByRef IsEnergyCost As Boolean = False)
        ' Only the count and the array of the chosen list are reset. Readers loop from 1 to the
        ' count, so a count of 0 keeps them from indexing the array.
        If IsEnergyCost Then
            mvarNumEnergyCostDBsUsed = 0
            mvarEnergyCostDBDesc = Nothing
        Else
            mvarNumCostDBsUsed = 0
            mvarCostDBDesc = Nothing
        End If
    End Sub

    Public Sub SetCostMult(ByRef CostMultType As optobjCostTypeEnum, ByRef CostMultValue As Single)
        Dim J As Integer
        ' Updates the first entry of that type; an unknown type is ignored.
        For J = 1 To mvarNumCostMults
            ' Slots run from 1 to mvarNumCostMults, so slot 0 is never compared.
            If mvarCostMultType(J) = CostMultType Then
                mvarCostMultValue(J) = CostMultValue
                Exit For
            End If
        Next J
    End Sub

    ''' <summary>Records the scenario the value in the given data slot comes from.</summary>
    Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)
        ' An unallocated array ends the call. Slot 0 is valid here, and slot numbers outside 0 to
        ' UBound are ignored without any error.
        If mvarDataOrigin Is Nothing Then Exit Sub
        If SlotNumber >= 0 And SlotNumber <= UBound(mvarDataOrigin) Then
            mvarDataOrigin(SlotNumber) = ScenarioName
        End If
    End Sub

    Public Sub RemoveAllCostItems()
        ' ReDim without Preserve discards every old item and leaves only slot 0, which the 1-based
        ' list does not use.
        mvarNumCostItems = 0
        ReDim mvarCostItem(0)
    End Sub

    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum, Optional ByRef ClearMessagesFlag As Boolean = True)
        If EXE_Mode Then On Error Resume Next
        ' Messages are cleared before the type object is set up. Without a type object, only the
        ' clearing happens.
        If ClearMessagesFlag Then ClearTransientMessages()
        If Not mvarInternalType Is Nothing Then mvarInternalType.SetupInitialSolverData(SolverType)
    End Sub

    Public Function GetMDParameterValue(ByVal ModelDataID As Integer, ByVal LocalJctType As Integer) As Object
        If EXE_Mode Then On Error Resume Next
        Dim TypeObj As Object = JctTypeObjFor(LocalJctType)
        ' A type number with no object returns Nothing before the generic ids are checked, so even
        ' JctName needs the type object to exist.
        If TypeObj Is Nothing Then Return Nothing
        ' The generic parameters are the common junction's own (as FillMDGrid writes them); the
        ' type object answers only its own ids.
        Select Case ModelDataID
            Case enumJ_MDParams.JctName : Return mvarName
            Case enumJ_MDParams.ElevPresent : Return If(Defined, "Yes", "No")
            Case enumJ_MDParams.Elev : Return If(UnitsExist(mvarElevationUnits), ToSTR(mvarElevation) & " " & mvarElevationUnits, "Undefined")
            Case enumJ_MDParams.DesignFactor : Return ToSTR(DesignFactor)
            Case enumJ_MDParams.InitPres : Return If(UnitsExist(mvarInitialPressureUnits), ToSTR(mvarInitialPressure) & " " & mvarInitialPressureUnits, "Undefined")
            Case enumJ_MDParams.InitTemp : Return If(UnitsExist(mvarInitialTemperatureUnits), ToSTR(mvarInitialTemperature) & " " & mvarInitialTemperatureUnits, "Undefined")
            ' Skip(1) drops the unused slot 0 and Take keeps only the used entries. For example,
            ' {0, 5, -7, 9} with 2 pipes gives "5, -7", with the signs kept.
            Case enumJ_MDParams.Connections : Return String.Join(", ", mvarPipeNumber.Skip(1).Take(mvarNumberOfPipes))
            Case enumJ_MDParams.jct_CostDBUsed : Return String.Join(", ", mvarCostDBDesc.Skip(1).Take(mvarNumCostDBsUsed))
            Case enumJ_MDParams.jct_NumDesignAlerts : Return ToSTR(NumDesignAlerts)
            Case enumJ_MDParams.ShowNumberName : Return ToSTR(ShowNameNum)
            Case enumJ_MDParams.ShowOnWorkspace : Return ToSTR(ShowOnWorkspace)
            ' Any nonzero value counts as Yes.
            Case enumJ_MDParams.jct_ShowInOutput : Return If(ShowInOutput <> 0, "Yes", "No")
            Case enumJ_MDParams.ShowOnVisRep : Return If(ShowOnVR <> 0, "Yes", "No")
        End Select
        ' ExitElev and jct_SpecialCond are not handled above, so here they go to the type object,
        ' whereas FillMDGrid writes both of them itself.
        Return TypeObj.GetMDParameterValue(Me, ModelDataID)
    End Function

    ''' <summary>Unselects every model data parameter of the junction type.</summary>
    Public Sub ClearAllMDParams(ByRef LocalJctType As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim TypeObj As Object = JctTypeObjFor(LocalJctType)
        If TypeObj Is Nothing Then Exit Sub
        ' Always removes the last selected entry, at position NumMDParams, so the index stays
        ' valid as the list shrinks. The loop ends only when SetMDParam with False lowers the
        ' count.
        Do While TypeObj.NumMDParams > 0
            SetMDParam(LocalJctType, TypeObj.MDParam(TypeObj.NumMDParams), False)
        Loop
    End Sub

    ''' <summary>
    ''' Saves the selected model data parameters of the junction type (0: of every type) so that
    ''' ResetMDToTempSettings can bring them back, e.g. when a preferences dialog is cancelled.
    ''' </summary>
    Public Sub MakeTempMDSettings(ByRef LocalJctType As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim i, t As Integer
        Dim TypeObj As Object
        Dim Params() As Integer
        ' Every call replaces the whole store, so saving one type discards the snapshots that
        ' earlier calls took of other types.
        mvarMDStore = New Dictionary(Of Integer, Integer())
        For t = 1 To NumberofJunctionTypes
            ' A LocalJctType of 0 matches every type number from 1 to NumberofJunctionTypes.
            If LocalJctType = 0 Or LocalJctType = t Then
                TypeObj = JctTypeObjFor(t)
                ' A type the junction holds no object for gets no entry, so a later reset leaves
                ' that type untouched.
                If Not TypeObj Is Nothing Then
                    ' Slot 0 stays unused to match the 1-based MDParam. For example, three
                    ' selections give Params(0..3) with the values in 1..3. A type with no
                    ' selections stores a one-slot array, so resetting it clears the type and adds
                    ' nothing.
                    ReDim Params(TypeObj.NumMDParams)
                    For i = 1 To TypeObj.NumMDParams
                        Params(i) = TypeObj.MDParam(i)
                    Next i
                    mvarMDStore(t) = Params
                End If
            End If
        Next t
    End Sub

    ''' <summary>
    ''' Restores the model data parameters saved by MakeTempMDSettings for the junction type (0:
    ''' every saved type). ClearTempOnly drops the saved settings and leaves the current ones.
    ''' </summary>
    Public Sub ResetMDToTempSettings(ByRef LocalJctType As Integer, Optional ByRef ClearTempOnly As Boolean = False)
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        If ClearTempOnly Then
            ' Only the snapshot is dropped. Later resets then do nothing until MakeTempMDSettings
            ' runs again.
            mvarMDStore = Nothing
        ElseIf Not mvarMDStore Is Nothing Then
            ' Only types that were saved are reset. A nonzero LocalJctType with no snapshot
            ' changes nothing.
            For Each t As Integer In mvarMDStore.Keys
                If LocalJctType = 0 Or LocalJctType = t Then
                    ' Clearing first makes the result match the snapshot exactly, instead of
                    ' merging it with the current selection. For example, saved {_, 4, 9} and
                    ' current {9, 2} give 4 then 9, and 2 is dropped.
                    ClearAllMDParams(t)
                    Dim Params() As Integer = mvarMDStore(t)
                    For i = 1 To UBound(Params)
                        SetMDParam(t, Params(i), True)
                    Next i
                End If
            Next t
        End If
    End Sub

    ''' <summary>
    ''' The text of the junction's popup (1-based; NumPopUpLines gives the count): its number and
    ''' name, name, type and elevation, then the lines of its junction type.
    ''' </summary>
    Public Function FillPopUp(ByVal TypeFlag As Integer) As String()
        If EXE_Mode Then On Error Resume Next
        Dim Lines As New List(Of String)
        Dim TypeLines As Object
        Dim I As Integer

        ' The empty first entry makes the array 1-based. With no type object and no elevation
        ' units the array holds three entries and NumPopUpLines is 2.
        Lines.Add("")
        Lines.Add(NumberAndName())
        Lines.Add("Name: " & mvarName)
        If mvarInternalType IsNot Nothing Then Lines.Add("Type: " & mvarInternalType.JctTypeName)
        If UnitsExist(mvarElevationUnits) Then Lines.Add("Elevation: " & ToSTR(mvarElevation) & " " & mvarElevationUnits)
        If mvarInternalType IsNot Nothing Then
            ' Only entries 1 to NumJctTypePopUpLines of the returned lines are copied, so that
            ' count decides how many type lines appear.
            TypeLines = mvarInternalType.FillJctTypePopUp(TypeFlag, Me)
            For I = 1 To mvarInternalType.NumJctTypePopUpLines
                Lines.Add(CStr(TypeLines(I)))
            Next I
        End If
        ' This is set as a side effect, so callers read NumPopUpLines after the call.
        NumPopUpLines = Lines.Count - 1
        Return Lines.ToArray()
    End Function

    ''' <summary>
    ''' Writes the junction's row of the model data grid for junction type LocalJctType: the number
    ''' (and scenario name), then the cells of each selected parameter in the order and widths
    ''' LoadMDHeader gives the columns; the type's own parameters come from its FillJctTypeMDGrid.
    ''' The row goes to GridRow, or is added when the grid has no such row.
    ''' </summary>
    Public Sub FillMDGrid(ByVal LocalJctType As Integer, ByVal GridRow As Integer, ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal RowFill As Integer, Optional ByVal ScenarioName As String = "")
        If EXE_Mode Then On Error Resume Next
        Dim TypeObj As Object = JctTypeObjFor(LocalJctType)
        ' MDObj is the shared object for the type and decides which columns appear and in what
        ' order. TypeObj is this junction's own object and fills the type-specific cells. Every
        ' junction of a type therefore gets the same columns.
        Dim MDObj As Object = AllJctTypeObj.JctTypeObjFor(LocalJctType)
        Dim RowString As String
        Dim I, K, ParamID As Integer
        Dim Items As String

        ' A junction without an object of this type adds no row and changes no row.
        If TypeObj Is Nothing Then Exit Sub

        ' The scenario name goes into the first cell, after the junction number.
        If EmptyString(ScenarioName) Then
            RowString = ToSTR(mvarNumber)
        Else
            RowString = ToSTR(mvarNumber) & " - " & ScenarioName
        End If

        For I = 1 To MDObj.NumMDParams
            ParamID = MDObj.MDParam(I)
            ' Each cell is appended with a leading tab. Parameters that have units take two cells,
            ' value then units, and missing units still add two empty cells so later columns stay
            ' aligned. For example, an elevation of 12.5 ft gives a tab, "12.5", a tab, "ft".
            Select Case ParamID
                Case enumJ_MDParams.JctName
                    RowString &= vbTab & mvarName
                Case enumJ_MDParams.ElevPresent
                    RowString &= vbTab & If(Defined, "Yes", "No")
                Case enumJ_MDParams.Elev
                    If UnitsExist(mvarElevationUnits) Then
                        RowString &= vbTab & ToSTR(mvarElevation) & vbTab & mvarElevationUnits
                    Else
                        RowString &= vbTab & vbTab
                    End If
                ' The exit elevation shares the inlet's units and, like the inlet, is blank when
                ' those units are missing.
                Case enumJ_MDParams.ExitElev
                    If UnitsExist(mvarElevationUnits) Then
                        RowString &= vbTab & ToSTR(mvarElevationOut) & vbTab & mvarElevationUnits
                    Else
                        RowString &= vbTab & vbTab
                    End If
                Case enumJ_MDParams.DesignFactor
                    RowString &= vbTab & ToSTR(DesignFactor)
                Case enumJ_MDParams.InitPres
                    If UnitsExist(mvarInitialPressureUnits) Then
                        RowString &= vbTab & ToSTR(mvarInitialPressure) & vbTab & mvarInitialPressureUnits
                    Else
                        RowString &= vbTab & vbTab
                    End If
                Case enumJ_MDParams.InitTemp
                    If UnitsExist(mvarInitialTemperatureUnits) Then
                        RowString &= vbTab & ToSTR(mvarInitialTemperature) & vbTab & mvarInitialTemperatureUnits
                    Else
                        RowString &= vbTab & vbTab
                    End If
                Case enumJ_MDParams.Connections
                    Items = ""
                    ' All pipe tags go into one cell, separated by ", ". A junction with no pipes
                    ' gives an empty cell.
                    For K = 1 To mvarNumberOfPipes
                        If Items <> "" Then Items &= ", "
                        Items &= ToSTR(mvarPipeNumber(K))
                    Next K
                    RowString &= vbTab & Items
                Case enumJ_MDParams.jct_CostDBUsed
                    Items = ""
                    For K = 1 To mvarNumCostDBsUsed
                        If Items <> "" Then Items &= ", "
                        Items &= mvarCostDBDesc(K)
                    Next K
                    RowString &= vbTab & Items
                Case enumJ_MDParams.jct_SpecialCond
                    RowString &= vbTab & ToSTR(SpecialCondition)
                Case enumJ_MDParams.jct_NumDesignAlerts
                    RowString &= vbTab & ToSTR(NumDesignAlerts)
                Case enumJ_MDParams.ShowNumberName
                    RowString &= vbTab & ToSTR(ShowNameNum)
                Case enumJ_MDParams.ShowOnWorkspace
                    RowString &= vbTab & ToSTR(ShowOnWorkspace)
                Case enumJ_MDParams.jct_ShowInOutput
                    RowString &= vbTab & If(ShowInOutput <> 0, "Yes", "No")
                Case enumJ_MDParams.ShowOnVisRep
                    RowString &= vbTab & If(ShowOnVR <> 0, "Yes", "No")
                Case Else
                    ' Any id not handled above goes to the type object together with RowString and
                    ' the grid. Only what RowString holds after that call reaches the row.
                    TypeObj.FillJctTypeMDGrid(Me, LocalGrid, ParamID, RowString)
            End Select
        Next I

        With LocalGrid
            ' A row number of 0 or less, or one past the last row, appends a new row instead.
            ' RowData keeps JctIndex so the row can be traced back to the junction.
            If GridRow <= 0 Or GridRow >= .Rows Then
                .AddItem(RowString)
                .RowData(.Rows - 1) = JctIndex
            Else
                ' The selection spans every column of the row, so assigning Clip spreads the
                ' tab-separated cells across it.
                .RowSel = GridRow
                .Row = GridRow
                .Col = 0
                .ColSel = .Cols - 1
                .Clip = RowString
                .RowData(GridRow) = JctIndex
            End If
        End With
    End Sub

End Class
