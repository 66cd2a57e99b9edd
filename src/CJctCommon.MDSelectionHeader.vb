' Builds the lists of model-data parameters and the grid header row for a junction, dispatching on
' junction type to the per-type objects held in the mvar fields. GetMDParamDictionary assembles
' the generic entries, then the type's own entries, then four display flags, and reports the
' type-specific range through its ByRef arguments. FillMDSelection turns that dictionary into
' checked list items and then lets the type object tick its selections. LoadMDHeader first sets
' mvarInternalType to the type object and then writes one header row from that object's parameter
' list, handing IDs it does not know back to that object. The cost database helpers treat a single
' "%ALL%" description as selecting every database.
Option Strict Off
Option Explicit On
Imports System.Math
Imports C1.Win.C1FlexGrid
Partial Friend Class CJctCommon

#Region "Junction Generic Model Data Strings"

    '====================================================================================
    Friend Function GetMDParamDictionary(ByRef LocalJctType As JunctionTypeEnum, ByRef TypeSpecificStart As Integer, ByRef TypeSpecificEnd As Integer) As Dictionary(Of Integer, String)
        '
        'Returns the correct dictionary for the type of junction selected, also includes
        'the generic model data parameters.
        '
        Dim MDParamDictionary As New Dictionary(Of Integer, String)
        '
        If EXE_Mode = True Then On Error Resume Next
        '
        If EXE_Mode = True Then On Error Resume Next
        '
        'first add the generic list
        With MDParamDictionary
            ' The generic entries come first, keyed by enumJ_MDParams values and paired with the
            ' text shown to the user. Dictionary.Add raises an error on a repeated key, so each ID
            ' can appear only once across the generic, type-specific and display entries. In
            ' EXE_Mode the resume-next handler would silently drop a repeat.
            .Add(enumJ_MDParams.JctName, "Junction Name")
            .Add(enumJ_MDParams.ElevPresent, "Junction Defined")
            .Add(enumJ_MDParams.Elev, "Elevation")
            .Add(enumJ_MDParams.DesignFactor, "Design Factor")
            .Add(enumJ_MDParams.InitPres, "Initial Pressure Guess")
            ' Initial temperature, database source and design alerts are offered only when
            ' ComplexityLevel is below 100, so the generic block has nine entries at lower levels
            ' and six at 100 or above.
            If ComplexityLevel < 100 Then .Add(enumJ_MDParams.InitTemp, "Initial Temperature Guess")
            .Add(enumJ_MDParams.Connections, "Connected Pipes")
            If ComplexityLevel < 100 Then .Add(enumJ_MDParams.jct_CostDBUsed, "Database Source")
            If ComplexityLevel < 100 Then .Add(enumJ_MDParams.jct_NumDesignAlerts, "Number of Design Alerts")
            ' Count minus one is the zero-based position of the last generic entry: nine generic
            ' entries give 8 and six give 5, so the first type-specific entry sits at
            ' TypeSpecificStart + 1.
            TypeSpecificStart = .Count - 1 '0 based array
        End With
        '
        'now add the list for this junction type
        Select Case LocalJctType
            ' Each junction type object appends its own parameters to the same dictionary it is
            ' handed. A type with no matching case adds nothing, leaving the dictionary with only
            ' the generic and display entries.
            Case JunctionTypeEnum.AREA_CHANGE
                mvarAreaChange.GetJctTypeMDParamDictionary(MDParamDictionary)
            Case JunctionTypeEnum.BRANCH
                mvarBranch.GetJctTypeMDParamDictionary(MDParamDictionary)
            Case JunctionTypeEnum.CHECK_VALVE
                mvarCheckValve.GetJctTypeMDParamDictionary(MDParamDictionary)
            Case JunctionTypeEnum.CONTROL_VALVE
                mvarControlValve.GetJctTypeMDParamDictionary(MDParamDictionary)
            Case JunctionTypeEnum.DEAD_END
                mvarDeadEnd.GetJctTypeMDParamDictionary(MDParamDictionary)
            Case JunctionTypeEnum.ELBOW
                mvarElbow.GetJctTypeMDParamDictionary(MDParamDictionary)
            Case JunctionTypeEnum.FLOW_KNOWN
                mvarFlowKnown.GetJctTypeMDParamDictionary(MDParamDictionary)
            Case JunctionTypeEnum.GENCOMP
                mvarGenComp.GetJctTypeMDParamDictionary(MDParamDictionary)
            Case JunctionTypeEnum.HEAT_EXCH
                mvarHeatExch.GetJctTypeMDParamDictionary(MDParamDictionary)
            Case JunctionTypeEnum.ORIFICE
                mvarOrifice.GetJctTypeMDParamDictionary(MDParamDictionary)
            Case JunctionTypeEnum.PRESSURE_KNOWN
                mvarPressureKnown.GetJctTypeMDParamDictionary(MDParamDictionary)
            Case JunctionTypeEnum.PUMP
                mvarPump.GetJctTypeMDParamDictionary(MDParamDictionary)
            Case JunctionTypeEnum.RELIEF_VALVE
                mvarReliefValve.GetJctTypeMDParamDictionary(MDParamDictionary)
            Case JunctionTypeEnum.SEPARATOR_JCT
                mvarSeparator.GetJctTypeMDParamDictionary(MDParamDictionary)
            Case JunctionTypeEnum.SCREEN_LOSS
                mvarScreen.GetJctTypeMDParamDictionary(MDParamDictionary)
            Case JunctionTypeEnum.SPRAY
                mvarSpray.GetJctTypeMDParamDictionary(MDParamDictionary)
            Case JunctionTypeEnum.TANK
                mvarTank.GetJctTypeMDParamDictionary(MDParamDictionary)
            Case JunctionTypeEnum.TEE_AND_WYE
                mvarTeeWye.GetJctTypeMDParamDictionary(MDParamDictionary)
            Case JunctionTypeEnum.THREE_WAY_VALVE
                mvarThreeWayValve.GetJctTypeMDParamDictionary(MDParamDictionary)
            Case JunctionTypeEnum.VALVE
                mvarValve.GetJctTypeMDParamDictionary(MDParamDictionary)
            Case JunctionTypeEnum.VENTURI
                mvarVenturi.GetJctTypeMDParamDictionary(MDParamDictionary)
        End Select
        '
        'get type end
        TypeSpecificEnd = MDParamDictionary.Count - 1
        'add these last so they are the last ones for the selections
        With MDParamDictionary
            ' TypeSpecificEnd was taken before these four are added, so it is the zero-based
            ' position of the last type-specific entry. With nine generic and four type-specific
            ' entries it is 12, and with no type-specific entries it equals TypeSpecificStart.
            ' These display flags go last because FillMDSelection walks the keys expecting the
            ' order in which they were added.
            .Add(enumJ_MDParams.ShowNumberName, "Show Number/Name")
            .Add(enumJ_MDParams.ShowOnWorkspace, "Show On Workspace")
            .Add(enumJ_MDParams.jct_ShowInOutput, "Show In Output")
            .Add(enumJ_MDParams.ShowOnVisRep, "Show On Visual Report")
        End With

        ' The dictionary is built fresh on every call, so it always reflects the current
        ' ComplexityLevel, and nothing in this class keeps a reference to it.
        Return MDParamDictionary

    End Function


    ''' <summary>
    ''' Fills a checked list box with every parameter for the junction type and then lets the type
    ''' object tick the ones it has selected. TypeSpecificStart and TypeSpecificEnd are passed
    ''' straight through ByRef so the caller receives the boundaries computed by
    ''' GetMDParamDictionary.
    ''' </summary>
    Public Sub FillMDSelection(ByRef LocalList As AFTCheckedListBox, ByRef LocalJctType As Integer, ByRef TypeSpecificStart As Integer, ByRef TypeSpecificEnd As Integer)
        '
        If EXE_Mode = True Then On Error Resume Next
        Dim sText As String
        Dim MDParamDictionary As Dictionary(Of Integer, String)
        Dim iMDParam As Integer
        '
        With LocalList
            '
            .BindStart()
            '
            'fill the list with the text from the dictionary
            MDParamDictionary = GetMDParamDictionary(LocalJctType:=LocalJctType, TypeSpecificStart:=TypeSpecificStart, TypeSpecificEnd:=TypeSpecificEnd)
            'loop through the array and pick the parameters we need to show
            For Each iMDParam In MDParamDictionary.Keys
                ' Items are added in the dictionary's key enumeration order, and each carries its
                ' parameter ID alongside the text, so later lookups can go by ID rather than by
                ' list position.
                sText = MDParamDictionary(iMDParam)
                LocalList.AFTListAdd(sText, iMDParam)
            Next iMDParam

            ' The check marks are applied only after BindEnd, once all items exist, so the type
            ' object can find every item it needs to tick.
            .BindEnd()
            '
            Select Case LocalJctType
                ' Only the type object sets selections here; a type with no matching case gets no
                ' selection step at all.
                Case JunctionTypeEnum.AREA_CHANGE
                    mvarAreaChange.SelectJctTypeMDParamsInListBox(LocalList)
                Case JunctionTypeEnum.BRANCH
                    mvarBranch.SelectJctTypeMDParamsInListBox(LocalList)
                Case JunctionTypeEnum.CHECK_VALVE
                    mvarCheckValve.SelectJctTypeMDParamsInListBox(LocalList)
                Case JunctionTypeEnum.CONTROL_VALVE
                    mvarControlValve.SelectJctTypeMDParamsInListBox(LocalList)
                Case JunctionTypeEnum.DEAD_END
                    mvarDeadEnd.SelectJctTypeMDParamsInListBox(LocalList)
                Case JunctionTypeEnum.ELBOW
                    mvarElbow.SelectJctTypeMDParamsInListBox(LocalList)
                Case JunctionTypeEnum.FLOW_KNOWN
                    mvarFlowKnown.SelectJctTypeMDParamsInListBox(LocalList)
                Case JunctionTypeEnum.GENCOMP
                    mvarGenComp.SelectJctTypeMDParamsInListBox(LocalList)
                Case JunctionTypeEnum.HEAT_EXCH
                    mvarHeatExch.SelectJctTypeMDParamsInListBox(LocalList)
                Case JunctionTypeEnum.ORIFICE
                    mvarOrifice.SelectJctTypeMDParamsInListBox(LocalList)
                Case JunctionTypeEnum.PRESSURE_KNOWN
                    mvarPressureKnown.SelectJctTypeMDParamsInListBox(LocalList)
                Case JunctionTypeEnum.PUMP
                    mvarPump.SelectJctTypeMDParamsInListBox(LocalList)
                Case JunctionTypeEnum.RELIEF_VALVE
                    mvarReliefValve.SelectJctTypeMDParamsInListBox(LocalList)
                Case JunctionTypeEnum.SEPARATOR_JCT
                    mvarSeparator.SelectJctTypeMDParamsInListBox(LocalList)
                Case JunctionTypeEnum.SCREEN_LOSS
                    mvarScreen.SelectJctTypeMDParamsInListBox(LocalList)
                Case JunctionTypeEnum.SPRAY
                    mvarSpray.SelectJctTypeMDParamsInListBox(LocalList)
                Case JunctionTypeEnum.TANK
                    mvarTank.SelectJctTypeMDParamsInListBox(LocalList)
                Case JunctionTypeEnum.TEE_AND_WYE
                    mvarTeeWye.SelectJctTypeMDParamsInListBox(LocalList)
                Case JunctionTypeEnum.THREE_WAY_VALVE
                    mvarThreeWayValve.SelectJctTypeMDParamsInListBox(LocalList)
                Case JunctionTypeEnum.VALVE
                    mvarValve.SelectJctTypeMDParamsInListBox(LocalList)
                Case JunctionTypeEnum.VENTURI
                    mvarVenturi.SelectJctTypeMDParamsInListBox(LocalList)
            End Select
            '
        End With
        '
        With LocalList
            ' Leaves no item current after filling, so no row starts out highlighted.
            .SelectedIndex = -1
        End With
    End Sub

    ''' <summary>
    ''' Answers whether a parameter ID is selected by asking the object for the given type, and
    ''' returns False for any type not listed. There is no EXE_Mode error handler here, unlike the
    ''' other routines in this file, so an error raised inside a type object reaches the caller.
    ''' </summary>
    Friend Function JctTypeMDParamIsSelected(ByVal LocalJctType As JunctionTypeEnum, ByVal iMDParam As Integer) As Boolean

        Select Case LocalJctType
            Case JunctionTypeEnum.AREA_CHANGE
                Return mvarAreaChange.JctTypeMDParamIsSelected(iMDParam)
            Case JunctionTypeEnum.BRANCH
                Return mvarBranch.JctTypeMDParamIsSelected(iMDParam)
            Case JunctionTypeEnum.CHECK_VALVE
                Return mvarCheckValve.JctTypeMDParamIsSelected(iMDParam)
            Case JunctionTypeEnum.CONTROL_VALVE
                Return mvarControlValve.JctTypeMDParamIsSelected(iMDParam)
            Case JunctionTypeEnum.DEAD_END
                Return mvarDeadEnd.JctTypeMDParamIsSelected(iMDParam)
            Case JunctionTypeEnum.ELBOW
                Return mvarElbow.JctTypeMDParamIsSelected(iMDParam)
            Case JunctionTypeEnum.FLOW_KNOWN
                Return mvarFlowKnown.JctTypeMDParamIsSelected(iMDParam)
            Case JunctionTypeEnum.GENCOMP
                Return mvarGenComp.JctTypeMDParamIsSelected(iMDParam)
            Case JunctionTypeEnum.HEAT_EXCH
                Return mvarHeatExch.JctTypeMDParamIsSelected(iMDParam)
            Case JunctionTypeEnum.ORIFICE
                Return mvarOrifice.JctTypeMDParamIsSelected(iMDParam)
            Case JunctionTypeEnum.PRESSURE_KNOWN
                Return mvarPressureKnown.JctTypeMDParamIsSelected(iMDParam)
            Case JunctionTypeEnum.PUMP
                Return mvarPump.JctTypeMDParamIsSelected(iMDParam)
            Case JunctionTypeEnum.RELIEF_VALVE
                Return mvarReliefValve.JctTypeMDParamIsSelected(iMDParam)
            Case JunctionTypeEnum.SEPARATOR_JCT
                Return mvarSeparator.JctTypeMDParamIsSelected(iMDParam)
            Case JunctionTypeEnum.SCREEN_LOSS
                Return mvarScreen.JctTypeMDParamIsSelected(iMDParam)
            Case JunctionTypeEnum.SPRAY
                Return mvarSpray.JctTypeMDParamIsSelected(iMDParam)
            Case JunctionTypeEnum.TANK
                Return mvarTank.JctTypeMDParamIsSelected(iMDParam)
            Case JunctionTypeEnum.TEE_AND_WYE
                Return mvarTeeWye.JctTypeMDParamIsSelected(iMDParam)
            Case JunctionTypeEnum.THREE_WAY_VALVE
                Return mvarThreeWayValve.JctTypeMDParamIsSelected(iMDParam)
            Case JunctionTypeEnum.VALVE
                Return mvarValve.JctTypeMDParamIsSelected(iMDParam)
            Case JunctionTypeEnum.VENTURI
                Return mvarVenturi.JctTypeMDParamIsSelected(iMDParam)
        End Select
        '
        Return False
    End Function

    '====================================================================================
    Public Function GetCustomHeader(ByRef LocalJctType As Integer) As String
        '
        'returns the custom header for the type of junction selected
        '
        If EXE_Mode = True Then On Error Resume Next
        '
        Select Case LocalJctType
            ' Reads the header from the type-level members such as JAreaChange and JBranch rather
            ' than the mvar fields used elsewhere in this file. If no case matches, the function
            ' result is never assigned and the caller gets Nothing.
            Case JunctionTypeEnum.AREA_CHANGE
                GetCustomHeader = JAreaChange.GetCustomHeader
            Case JunctionTypeEnum.BRANCH
                GetCustomHeader = JBranch.GetCustomHeader
            Case JunctionTypeEnum.CHECK_VALVE
                GetCustomHeader = JCheckValve.GetCustomHeader
            Case JunctionTypeEnum.CONTROL_VALVE
                GetCustomHeader = JControlValve.GetCustomHeader
            Case JunctionTypeEnum.DEAD_END
                GetCustomHeader = JDeadEnd.GetCustomHeader
            Case JunctionTypeEnum.ELBOW
                GetCustomHeader = JElbow.GetCustomHeader
            Case JunctionTypeEnum.FLOW_KNOWN
                GetCustomHeader = JFlowKnown.GetCustomHeader
            Case JunctionTypeEnum.GENCOMP
                GetCustomHeader = JGenComp.GetCustomHeader
            Case JunctionTypeEnum.HEAT_EXCH
                GetCustomHeader = JHeatExch.GetCustomHeader
            Case JunctionTypeEnum.ORIFICE
                GetCustomHeader = JOrifice.GetCustomHeader
            Case JunctionTypeEnum.PRESSURE_KNOWN
                GetCustomHeader = JPresKnown.GetCustomHeader
            Case JunctionTypeEnum.PUMP
                GetCustomHeader = JPump.GetCustomHeader
            Case JunctionTypeEnum.RELIEF_VALVE
                GetCustomHeader = JReliefValve.GetCustomHeader
            Case JunctionTypeEnum.SCREEN_LOSS
                GetCustomHeader = JScreen.GetCustomHeader
            Case JunctionTypeEnum.SEPARATOR_JCT
                GetCustomHeader = JSeparator.GetCustomHeader
            Case JunctionTypeEnum.SPRAY
                GetCustomHeader = JSpray.GetCustomHeader
            Case JunctionTypeEnum.TANK
                GetCustomHeader = JTank.GetCustomHeader
            Case JunctionTypeEnum.TEE_AND_WYE
                GetCustomHeader = JTeeWye.GetCustomHeader
            Case JunctionTypeEnum.THREE_WAY_VALVE
                GetCustomHeader = JThreeWayValve.GetCustomHeader
            Case JunctionTypeEnum.VALVE
                GetCustomHeader = JValve.GetCustomHeader
            Case JunctionTypeEnum.VENTURI
                GetCustomHeader = JVenturi.GetCustomHeader
        End Select
        '
    End Function

    ''' <summary>
    ''' Tests this junction's own JctType rather than any passed type, so for a non-pump junction
    ''' the result stays 0.
    ''' </summary>
    Public Function GetRawDataConfigIndex(ByRef RawDataRef As String) As Integer
        '
        'Given a raw data reference to a data file, find the corresponding configuration
        'index for this junction.  Returns 0 if there are no configurations or none matches
        '
        If EXE_Mode = True Then On Error Resume Next
        Dim CfgIndex As Integer
        ' 0 is the not-found result, since configurations are numbered from 1.
        GetRawDataConfigIndex = 0
        '
        'A PUMP IS THE ONLY OBJECT WHICH CAN BE CONFIGURED FROM A SPREADSHEET
        If JctType = JunctionTypeEnum.PUMP Then
            With JPump
                ' Configurations are scanned from 1 to NumConfigs, and the first whose
                ' RawDataFileName equals RawDataRef wins. If configurations 2 and 3 name the same
                ' file, 2 is returned; with NumConfigs at 0 the loop body never runs.
                For CfgIndex = 1 To .NumConfigs
                    If .PumpConfig(CfgIndex).RawDataFileName = RawDataRef Then
                        GetRawDataConfigIndex = CfgIndex
                        Exit For
                    End If
                Next CfgIndex
            End With
        End If
        '
    End Function

    '====================================================================================
    Public Function IsAllCostDBsSelected(Optional ByRef IsEnergyCost As Boolean = False) As Boolean
        '
        If IsEnergyCost = False Then
            ' "All" is recorded as a single entry holding the marker "%ALL%". With two databases
            ' used, the result is False even when the first is "%ALL%". The description arrays are
            ' read from index 1.
            If mvarNumCostDBsUsed = 1 Then
                If mvarCostDBDesc(1) = "%ALL%" Then Return True
            End If
        Else
            ' The energy cost list follows the same rule with its own count and description array.
            If mvarNumEnergyCostDBsUsed = 1 Then
                If mvarEnergyCostDBDesc(1) = "%ALL%" Then Return True
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' Returns True for any DBDesc when the "All" marker is set, because the global database list
    ''' that fills the check boxes can name databases this junction does not store individually.
    ''' </summary>
    Public Function IsCostDBUsed(ByRef DBDesc As String, Optional ByRef IsEnergyCost As Boolean = False) As Boolean
        '
        'Returns true if the passed database is selected in the junction, handles the special case "All".
        'The global list is always used to fill the check list boxes so it can have databases
        'that the junction doesn't
        '
        'check special cases and pass back the index to the database present in the object

        Dim iIndex As Integer
        Dim iCostDB As Integer
        If IsEnergyCost = False Then
            If IsAllCostDBsSelected() = True Then
                ' Any positive index counts as used, so setting it to 1 makes the final test
                ' succeed for whatever name was passed.
                iIndex = 1
            Else
                ' Linear search from 1, where the first matching description sets iIndex and stops
                ' the loop. With databases "A" and "B" and DBDesc "B", iIndex becomes 2 and the
                ' result is True. With zero databases the loop does not run and iIndex stays 0.
                iIndex = 0
                For iCostDB = 1 To mvarNumCostDBsUsed
                    If mvarCostDBDesc(iCostDB) = DBDesc Then iIndex = iCostDB : Exit For
                Next
            End If
        Else
            ' Same logic as above, but against the energy cost count and descriptions, with the
            ' "All" test made for energy cost.
            If IsAllCostDBsSelected(True) = True Then
                iIndex = 1
            Else
                iIndex = 0
                For iCostDB = 1 To mvarNumEnergyCostDBsUsed
                    If mvarEnergyCostDBDesc(iCostDB) = DBDesc Then iIndex = iCostDB : Exit For
                Next
            End If
        End If

        ' Only whether a match was found is returned; the index itself is not passed back to the
        ' caller.
        If iIndex > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    '====================================================================================
    Public Sub LoadMDHeader(ByRef LocalJctType As Integer, ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        '
        'sets the info for the correct object for the type of junction selected
        If EXE_Mode = True Then On Error Resume Next
        '
        Select Case LocalJctType
            ' Points mvarInternalType at the object for the chosen type. The assignment persists
            ' after the sub returns, so the field reflects the last header loaded. An unknown type
            ' exits before touching the grid, leaving both the grid and mvarInternalType
            ' unchanged.
            Case JunctionTypeEnum.AREA_CHANGE
                mvarInternalType = mvarAreaChange
            Case JunctionTypeEnum.BRANCH
                mvarInternalType = mvarBranch
            Case JunctionTypeEnum.CHECK_VALVE
                mvarInternalType = mvarCheckValve
            Case JunctionTypeEnum.CONTROL_VALVE
                mvarInternalType = mvarControlValve
            Case JunctionTypeEnum.DEAD_END
                mvarInternalType = mvarDeadEnd
            Case JunctionTypeEnum.ELBOW
                mvarInternalType = mvarElbow
            Case JunctionTypeEnum.FLOW_KNOWN
                mvarInternalType = mvarFlowKnown
            Case JunctionTypeEnum.GENCOMP
                mvarInternalType = mvarGenComp
            Case JunctionTypeEnum.HEAT_EXCH
                mvarInternalType = mvarHeatExch
            Case JunctionTypeEnum.ORIFICE
                mvarInternalType = mvarOrifice
            Case JunctionTypeEnum.PRESSURE_KNOWN
                mvarInternalType = mvarPressureKnown
            Case JunctionTypeEnum.PUMP
                mvarInternalType = mvarPump
            Case JunctionTypeEnum.RELIEF_VALVE
                mvarInternalType = mvarReliefValve
            Case JunctionTypeEnum.SCREEN_LOSS
                mvarInternalType = mvarScreen
            Case JunctionTypeEnum.SEPARATOR_JCT
                mvarInternalType = mvarSeparator
            Case JunctionTypeEnum.SPRAY
                mvarInternalType = mvarSpray
            Case JunctionTypeEnum.TANK
                mvarInternalType = mvarTank
            Case JunctionTypeEnum.TEE_AND_WYE
                mvarInternalType = mvarTeeWye
            Case JunctionTypeEnum.THREE_WAY_VALVE
                mvarInternalType = mvarThreeWayValve
            Case JunctionTypeEnum.VALVE
                mvarInternalType = mvarValve
            Case JunctionTypeEnum.VENTURI
                mvarInternalType = mvarVenturi
            Case Else
                Exit Sub
        End Select
        '
        Dim iCol As Integer, iMDParam As Integer, iParamID As Integer
        'load the header for the selected type
        With LocalGrid
            ' All header text goes into row 0, which the loop never changes. Column 0 carries the
            ' junction type name, and each parameter starts one column to the right of the last.
            iCol = 0
            .Row = 0
            .Col = iCol
            .Text = mvarInternalType.JctTypeName
            ' Header cells are bottom-aligned, right for numeric values, left for names and units,
            ' and centred for most flags. Every call passes CenterTop as its last argument.
            SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, iCol, 1, TextAlignEnum.CenterTop)
            ' Columns follow the type object's own MDParam list, from 1 to NumMDParams, not the
            ' dictionary built above, so the header shows the parameters that object holds.
            For iMDParam = 1 To mvarInternalType.NumMDParams
                'resize if we are at the end of the grid so we don't crash the app
                If iCol >= (.Cols - 2) Then .Cols += 10
                iParamID = mvarInternalType.MDParam(iMDParam)
                ' Each case advances iCol before writing, so iCol always holds the last column
                ' written.
                Select Case iParamID
                    Case enumJ_MDParams.JctName
                        'name
                        iCol += 1
                        .Col = iCol
                        .Text = "Name"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, iCol, 1, TextAlignEnum.CenterTop)
                    Case enumJ_MDParams.ElevPresent
                        'defined
                        iCol += 1
                        .Col = iCol
                        .Text = "Object" & vbCrLf & "Defined"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, iCol, 1, TextAlignEnum.CenterTop)
                    Case enumJ_MDParams.Elev
                        'elevation
                        iCol += 1
                        .Col = iCol
                        .Text = "Elevation"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, iCol, 1, TextAlignEnum.CenterTop)
                        ' Elevation takes two columns, the value and then its units. Outlet
                        ' elevation, initial pressure and initial temperature follow the same pair
                        ' pattern.
                        iCol += 1
                        .Col = iCol
                        .Text = "Elevation" & vbCrLf & "Units"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, iCol, 1, TextAlignEnum.CenterTop)
                    ' The outlet elevation's second column reuses the "Elevation Units" caption.
                    Case enumJ_MDParams.ExitElev
                        'exit elevation
                        iCol += 1
                        .Col = iCol
                        .Text = "Outlet" & vbCrLf & "Elevation"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, iCol, 1, TextAlignEnum.CenterTop)
                        iCol += 1
                        .Col = iCol
                        .Text = "Elevation" & vbCrLf & "Units"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, iCol, 1, TextAlignEnum.CenterTop)
                    Case enumJ_MDParams.DesignFactor
                        'design factor
                        iCol += 1
                        .Col = iCol
                        .Text = "Design" & vbCrLf & "Factor"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, iCol, 1, TextAlignEnum.CenterTop)
                    Case enumJ_MDParams.InitPres
                        iCol += 1
                        .Col = iCol
                        .Text = "Initial Pressure"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, iCol, 1, TextAlignEnum.CenterTop)
                        iCol += 1
                        .Col = iCol
                        .Text = "Initial Pressure" & vbCrLf & "Units"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, iCol, 1, TextAlignEnum.CenterTop)
                    Case enumJ_MDParams.InitTemp
                        iCol += 1
                        .Col = iCol
                        .Text = "Initial Temperature"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, iCol, 1, TextAlignEnum.CenterTop)
                        iCol += 1
                        .Col = iCol
                        .Text = "Initial Temperature" & vbCrLf & "Units"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, iCol, 1, TextAlignEnum.CenterTop)
                    Case enumJ_MDParams.Connections
                        'connect
                        iCol += 1
                        .Col = iCol
                        .Text = "Connected Pipes" & vbCrLf & "(+ = in,- = out)"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, iCol, 1, TextAlignEnum.CenterTop)
                    Case enumJ_MDParams.jct_CostDBUsed
                        'source DB
                        iCol += 1
                        .Col = iCol
                        .Text = "Database" & vbCrLf & "Source"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, iCol, 1, TextAlignEnum.CenterTop)
                    Case enumJ_MDParams.jct_SpecialCond
                        'special
                        iCol += 1
                        .Col = iCol
                        .Text = "Special" & vbCrLf & "Condition"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, iCol, 1, TextAlignEnum.CenterTop)
                    Case enumJ_MDParams.jct_NumDesignAlerts
                        'alerts
                        iCol += 1
                        .Col = iCol
                        .Text = "Design" & vbCrLf & "Alerts"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, iCol, 1, TextAlignEnum.CenterTop)
                    Case enumJ_MDParams.ShowNumberName
                        'show num/name
                        iCol += 1
                        .Col = iCol
                        .Text = "Show" & vbCrLf & "Number/Name"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, iCol, 1, TextAlignEnum.CenterTop)
                    Case enumJ_MDParams.ShowOnWorkspace
                        'show on workspace
                        iCol += 1
                        .Col = iCol
                        .Text = "Show On" & vbCrLf & "Workspace"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, iCol, 1, TextAlignEnum.CenterTop)
                    Case enumJ_MDParams.jct_ShowInOutput
                        iCol += 1
                        .Col = iCol
                        .Text = "Show In" & vbCrLf & "Output"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, iCol, 1, TextAlignEnum.CenterTop)
                    Case enumJ_MDParams.ShowOnVisRep
                        'show on visual report
                        iCol += 1
                        .Col = iCol
                        .Text = "Show On" & vbCrLf & "Visual Report"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, iCol, 1, TextAlignEnum.CenterTop)
                    ' IDs not handled above go to the type object's own header routine, together
                    ' with the grid and the current column, so that object writes its
                    ' type-specific headers.
                    Case Else
                        'load the header using the internal type call
                        mvarInternalType.LoadJctTypeMDHeader(LocalGrid, iCol, iParamID)
                End Select
            Next iMDParam
            ' Trims the grid to exactly the columns used, since iCol is the last zero-based column
            ' written. The type name plus Name and Elevation give iCol 3 and four columns,
            ' dropping any spare columns added by the growth step.
            LocalGrid.Cols = iCol + 1
        End With
        '
    End Sub
#End Region

End Class
