' Adds to the pipe class the code that restores archived cost-type lists, moves goal-seek values
' between solver fields and user-facing fields, reports design and scaling factors, keeps the
' pipe's list of design alert sets and totals the equivalent length of its fittings. Solver-side
' fields (DesignFactorSolver, epsSolver, ScalingFactorSolver and the solver thickness of
' HTResistance(3)) are written by TransferXTSAndGSCValuesToSolver. They are read back by
' GetSolverValueInUserUnits, which falls back to the input value when the solver value is
' negative. TransferSolverValuesToUser copies the current user value into an mvarStored* field
' before replacing it, so a later call with ResetFlag True for the same GSC parameter can restore
' it. Design alerts are kept in two parallel 1-based arrays whose upper bound is always
' NumDesignAlerts.
Option Strict Off
Option Explicit On

Imports EstimatingUpdating
Imports ArrowGlobal
Imports VB = Microsoft.VisualBasic

#If CONDENSE = 0 Then
Imports EGIS.ShapeFileLib
Imports EGIS.Projections
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CPipe


    ''' <summary>
    ''' The explicit values leave gaps (23, 29, 39, 44–50, 68, 74 and more), so these codes can't be
    ''' treated as a contiguous range or used directly as array positions.
    ''' </summary>
    Private Enum pipelistItems
        pipelistName = 1
        pipelistShow = 2
        pipelistSpecial = 3
        pipelistMaterial = 4
        pipelistSize = 5
        pipelistType = 6
        pipelistLength = 7
        pipelistGeometry = 8
        pipelistID = 9
        pipelistDefined = 10
        pipelistRoughness = 11
        pipelistNumParallelPipes = 12
        pipelistLosses = 13
        pipelistSysProps = 14
        pipelistSysPropPress = 15
        pipelistSysPropTemp = 16
        pipelistSysPropDen = 17
        pipelistSysPropVisc = 18
        pipelistSysPropVP = 19
        pipelistSysPropBulkMod = 20
        pipelistSysPropU = 21
        pipelistSysPropHCoef = 22
        pipelistHTArea = 24
        pipelistHTModel = 25
        pipelistAmbTemp = 26
        pipelistHeatFlux = 27
        pipelistInitFlow = 28
        pipelistOptFlag = 30
        pipelistOptSize = 31
        pipelistOptConstraint = 32
        pipelistOptLink = 33
        pipelistCostDBsUsed = 34
        pipelistCostMultMaterial = 35
        pipelistCostMultAddLoss = 36
        pipelistCostMultInstall = 37
        pipelistCostMultMaint = 38
        pipelistJunctions = 40
        pipelistShowOnWksp = 41
        pipelistShowInOutput = 42
        pipelistShowOnVR = 43
        pipelistDesignFactorHeatTransfer = 51
        pipelistDesignAlert = 52
        pipelistDesignFactor = 53
        pipelistDesignFactorLoss = 54
        pipelistOuterPipeID = 55
        pipelistInnerPipeOD = 56
        pipelistFlowArea = 57
        pipelistWetPerimiter = 58
        pipelistCoilDia = 59
        pipelistViscModel = 60
        pipelistStockType = 61
        pipelistViscConst1 = 62
        pipelistViscConst2 = 63
        pipelistViscConst3 = 64
        pipelistViscConst4 = 65
        pipelistDuctWidth = 66
        pipelistDuctHeight = 67
        pipelistStaticBoundary = 69
        pipelistHTResistance = 70
        pipelistConductivityUnits = 71
        pipelistThicknessUnits = 72
        pipelistResistanceGeometry = 73
        pipelistPipeColor = 75
        pipelistPipeStype = 76
        pipelistPipeThickness = 77
        pipelistNotes = 98
        pipelistClosedBy = 99
        pipelistServiceStart = 101
        pipelistServiceEnd = 102
        pipelistScalingFactor = 104
        pipelistScaledHydDiameter = 105
        pipelistInsulationType = 106
        pipelistInsulationSource = 107
        pipelistInsulationThickness = 108
        pipelistOptZeroInitalCost = 110
        pipelistPartialFull = 121
        pipelistWallThickness = 130
        pipelistModulusElasticity = 131
        pipelistPoissonRatio = 132
        pipelistRestraintType = 133
        pipelistRestraintValue = 134
        pipelistWavespeed = 135
        pipelistWavespeedSource = 136
        pipelistImpedance = 137
        pipelistNumThermalSections = 138
        pipelistReferencePressure = 139
        pipelistEquivalentLengths = 140
        pipelistFluidVelocity = 141
        pipelisetAmbientFluid = 142
        pipelistBuriedPipeDepth = 143
        pipelistHeatTrace = 144
        pipelistRockSoilRigidity = 145
        pipelistTraceType = 146
        pipelistPowerPerLen = 147
        pipelistNumTurnsPerLen = 148
        pipelistNumTransSections = 149
    End Enum
    ''' <summary>
    ''' Reads an archive string field by field with one shared cursor, so the reads must follow the
    ''' archive layout exactly. The layout is a leading integer, the version, a count, and then,
    ''' only for the optimize flags handled below, two lists (pipe cost types, then additional-loss
    ''' cost types). Each list is a count followed by one integer/single/string triplet per entry.
    ''' </summary>
    Friend Sub UnarchiveCostOutput(ByRef ArchiveString As String)

        Dim vers As Integer
        Dim lStartCursor As Integer
        Dim no_err As Integer
        Dim numPtr As Integer
        Dim Ptr As Integer
        Dim tempNumPtr As Integer
        Dim tempPtr As Integer
        Dim tempMult As Single
        Dim tempDesc As String
        Dim linecode As Integer

#If ISOLATE_ERRORS = 0 Then
        ' In the compiled program a failed read doesn't stop parsing, and no_err is never checked,
        ' so a failed read leaves the temporary holding whatever it held before.
        If EXE_Mode Then On Error Resume Next
#End If

        lStartCursor = 1
        ' Every field in the archive uses the same default separator.
        linecode = sepTypeEnum.DEFSEPCHAR
        ' This first value only moves the cursor past its field; tempPtr is reset or overwritten
        ' before it is used.
        GetIntegerData(ArchiveString, lStartCursor, CType(linecode, GlobalMod.sepTypeEnum), tempPtr, no_err)

        GetIntegerData(ArchiveString, lStartCursor, CType(linecode, GlobalMod.sepTypeEnum), vers, no_err)
        GetIntegerData(ArchiveString, lStartCursor, CType(linecode, GlobalMod.sepTypeEnum), tempNumPtr, no_err)

        ' The cost lists are present only when the pipe's optimize flag allows cost data;
        ' OPT_NONE, or any flag not listed, stops parsing after the first three fields.
        Select Case mvarOptimizeFlag

            Case OptFlagEnum.OPT_NONE

            Case OptFlagEnum.OPT_CAN_BE_CHANGED

                ' Zeroing before the read means a count that fails to parse resizes the list to
                ' zero entries rather than reusing an earlier number.
                tempPtr = 0
                GetIntegerData(ArchiveString, lStartCursor, CType(linecode, GlobalMod.sepTypeEnum), tempPtr, no_err)

                ' The loop bound is mvarNumCostTypeAmounts, read after ResetCostTypeAmounts has
                ' been given the archived count, not tempPtr itself, which the loop overwrites
                ' with each cost type.
                ResetCostTypeAmounts(tempPtr, COMPDATA.objtypesEnum.objtypePipe)
                For numPtr = 1 To mvarNumCostTypeAmounts
                    GetIntegerData(ArchiveString, lStartCursor, CType(linecode, GlobalMod.sepTypeEnum), tempPtr, no_err)
                    CostType(numPtr) = tempPtr 'Need set to set cross-references
                    GetSingleData(ArchiveString, lStartCursor, CType(linecode, GlobalMod.sepTypeEnum), tempMult, no_err)
                    CostTypeAmount(numPtr) = tempMult 'Need set to set cross-references
                    GetStringData(ArchiveString, lStartCursor, CType(linecode, GlobalMod.sepTypeEnum), tempDesc, no_err)
                    CostTypeDBDesc(numPtr) = tempDesc 'Need set to set cross-references
                Next numPtr

                ' The additional-loss list follows directly after the last pipe cost entry, with
                ' its own count.
                tempPtr = 0
                GetIntegerData(ArchiveString, lStartCursor, CType(linecode, GlobalMod.sepTypeEnum), tempPtr, no_err)
                ResetCostTypeAmounts(tempPtr, COMPDATA.objtypesEnum.objtypeAddLoss)
                For numPtr = 1 To mvarNumAddLossCostTypeAmounts
                    GetIntegerData(ArchiveString, lStartCursor, CType(linecode, GlobalMod.sepTypeEnum), tempPtr, no_err)
                    AddLossCostType(numPtr) = tempPtr 'Need to set cross-references
                    GetSingleData(ArchiveString, lStartCursor, CType(linecode, GlobalMod.sepTypeEnum), tempMult, no_err)
                    AddLossCostTypeAmount(numPtr) = tempMult 'Need to set cross-references
                    GetStringData(ArchiveString, lStartCursor, CType(linecode, GlobalMod.sepTypeEnum), tempDesc, no_err)
                    AddLossCostTypeDBDesc(numPtr) = tempDesc 'Need to set cross-references
                Next numPtr

            ' Diameter optimization and stock-plant linking use the same archive layout as
            ' OPT_CAN_BE_CHANGED, so a layout change must be made in both branches.
            Case OptFlagEnum.OPT_DIAMETER, OptFlagEnum.OPT_LINK_TO_STOCKPLANT

                tempPtr = 0
                GetIntegerData(ArchiveString, lStartCursor, CType(linecode, GlobalMod.sepTypeEnum), tempPtr, no_err)

                ResetCostTypeAmounts(tempPtr, COMPDATA.objtypesEnum.objtypePipe)
                For numPtr = 1 To mvarNumCostTypeAmounts
                    GetIntegerData(ArchiveString, lStartCursor, CType(linecode, GlobalMod.sepTypeEnum), tempPtr, no_err)
                    CostType(numPtr) = tempPtr 'Need set to set cross-references
                    GetSingleData(ArchiveString, lStartCursor, CType(linecode, GlobalMod.sepTypeEnum), tempMult, no_err)
                    CostTypeAmount(numPtr) = tempMult 'Need set to set cross-references
                    GetStringData(ArchiveString, lStartCursor, CType(linecode, GlobalMod.sepTypeEnum), tempDesc, no_err)
                    CostTypeDBDesc(numPtr) = tempDesc 'Need set to set cross-references
                Next numPtr

                tempPtr = 0
                GetIntegerData(ArchiveString, lStartCursor, CType(linecode, GlobalMod.sepTypeEnum), tempPtr, no_err)
                ResetCostTypeAmounts(tempPtr, COMPDATA.objtypesEnum.objtypeAddLoss)
                For numPtr = 1 To mvarNumAddLossCostTypeAmounts
                    GetIntegerData(ArchiveString, lStartCursor, CType(linecode, GlobalMod.sepTypeEnum), tempPtr, no_err)
                    AddLossCostType(numPtr) = tempPtr 'Need to set cross-references
                    GetSingleData(ArchiveString, lStartCursor, CType(linecode, GlobalMod.sepTypeEnum), tempMult, no_err)
                    AddLossCostTypeAmount(numPtr) = tempMult 'Need to set cross-references
                    GetStringData(ArchiveString, lStartCursor, CType(linecode, GlobalMod.sepTypeEnum), tempDesc, no_err)
                    AddLossCostTypeDBDesc(numPtr) = tempDesc 'Need to set cross-references
                Next numPtr

        End Select

    End Sub

    ''' <summary>
    ''' 4·Area/ID equals the circumference for a circular area: ID 0.5 ft gives Area 0.19635 ft²,
    ''' and 4·0.19635/0.5 = 1.5708 ft = π·0.5. A zero ID gives a non-finite Single instead of an
    ''' exception.
    ''' </summary>
    Friend Function WettedPerimeter(Optional ByRef diaChangeType As GlobalMod.diaChangeEnum = GlobalMod.diaChangeEnum.diaSolverReduced) As Single

        WettedPerimeter = 4 * Area(diaChangeType) / IDFeet(diaChangeType)

    End Function

    ''' <summary>
    ''' ClearRow 0 replaces all six resistance rows, 1 to 6, with fresh CHTResistance objects; any
    ''' other value replaces just that row and must be a valid array index.
    ''' </summary>
    Friend Sub ClearHTResistance(Optional ByRef ClearRow As Integer = 0)

        Dim ctr As Integer

        If ClearRow = 0 Then
            For ctr = 1 To 6
                mvarHTResistance(ctr) = Nothing
                mvarHTResistance(ctr) = New CHTResistance
            Next ctr
        Else
            mvarHTResistance(ClearRow) = Nothing
            mvarHTResistance(ClearRow) = New CHTResistance
        End If

    End Sub

    ''' <summary>
    ''' GSCParameter selects what is pushed back to the user value: 0 design factor, 1 roughness, 2
    ''' scaling factor, 3 thickness of HTResistance(3). Any other number does nothing, and types
    ''' other than All or GSC are ignored. With ResetFlag False the current user value is saved
    ''' first; with True the saved value is put back.
    ''' </summary>
    Friend Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ResetFlag As Boolean = False)

        Dim MissingItem As String

        MissingItem = "Unspecified"

        If solverValueType = solverValueTypeEnum.solverValueTypeAll Or solverValueType = solverValueTypeEnum.solverValueTypeGSC Then

            Select Case GSCParameter

                Case 0
                    If ResetFlag = False Then
                        ' The input value, not the solver-adjusted one, is saved, so a reset
                        ' returns to what the user entered.
                        mvarStoredDesignFactor = DesignFactor(GlobalMod.diaChangeEnum.diaInput)
                        mvarDesignFactor = Me.GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        mvarDesignFactor = mvarStoredDesignFactor
                    End If

                Case 1
                    If ResetFlag = False Then
                        ' How roughness is stored depends on the roughness type. The eps-based
                        ' types save mvareps and overwrite it with epsSolver, while the AFT
                        ' methods save and replace mvarRoughness through RoughnessSelect. Each
                        ' branch sets mvarRoughnessDB to "None", which the reset branch does not
                        ' undo.
                        Select Case mvarRoughnessType
                            Case RoughnessTypeENUM.roughnessOption_GUI
                                mvarStoredRoughness = mvareps
                                mvareps = epsSolver
                                mvarRoughnessDB = "None"
                                mvarRoughness = Me.GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                                mvarSolverRoughness = mvarRoughness
                            Case RoughnessTypeENUM.roughnessOption_Absolute
                                mvarStoredRoughness = mvareps
                                mvareps = epsSolver
                                mvarRoughnessDB = "None"
                                ' Absolute type stores relative roughness: epsSolver 0.00015 ft in
                                ' a 0.5 ft pipe gives 0.0003.
                                mvarRoughness = epsSolver / IDFeet(GlobalMod.diaChangeEnum.diaInput)
                                mvarSolverRoughness = mvarRoughness
                            Case RoughnessTypeENUM.roughnessOption_AFTMethod3
                                mvarRoughnessDB = "None"
                                mvarStoredRoughness = RoughnessSelect(GlobalMod.diaChangeEnum.diaInput)
                                mvarRoughness = RoughnessSelect(GlobalMod.diaChangeEnum.diaSolver)
                                mvarSolverRoughness = mvarRoughness
                            Case RoughnessTypeENUM.roughnessOption_AFTMethod12
                                ' Unlike Method3, this branch also saves the input design factor
                                ' into mvarStoredDesignFactor, overwriting anything saved there by
                                ' a parameter-0 transfer.
                                mvarStoredDesignFactor = DesignFactor(GlobalMod.diaChangeEnum.diaInput)
                                mvarRoughnessDB = "None"
                                mvarStoredRoughness = RoughnessSelect(GlobalMod.diaChangeEnum.diaInput)
                                mvarRoughness = RoughnessSelect(GlobalMod.diaChangeEnum.diaSolver)
                                mvarSolverRoughness = mvarRoughness
                            Case RoughnessTypeENUM.roughnessOption_GUI_UserDef
                                mvarStoredRoughness = mvareps
                                mvareps = epsSolver
                                mvarRoughnessDB = "None"
                                ' The user-defined type converts the solver value with
                                ' mvarSolverRoughnessUnits, while GetSolverValueInUserUnits
                                ' converts with RoughnessUnits.
                                mvarRoughness = epsSolver * Convert_From_s2_ft5(mvarSolverRoughnessUnits)
                                mvarSolverRoughness = mvarRoughness
                        End Select

                    Else

                        ' Reset restores only mvareps for the eps-based types; mvarRoughness and
                        ' mvarSolverRoughness keep the values written by the non-reset call.
                        Select Case mvarRoughnessType
                            Case RoughnessTypeENUM.roughnessOption_GUI, RoughnessTypeENUM.roughnessOption_Absolute, RoughnessTypeENUM.roughnessOption_GUI_UserDef
                                mvareps = mvarStoredRoughness

                            Case RoughnessTypeENUM.roughnessOption_AFTMethod3
                                mvarRoughness = mvarStoredRoughness

                            Case RoughnessTypeENUM.roughnessOption_AFTMethod12
                                mvarRoughness = mvarStoredRoughness

                            Case Else
                                'intended do nothing
                        End Select
                    End If

                Case 2
                    If ResetFlag = False Then
                        mvarStoredScalingFactor = ScalingFactor(GlobalMod.diaChangeEnum.diaInput)
                        mvarScalingFactor = Me.GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        mvarScalingFactor = mvarStoredScalingFactor
                    End If

                Case 3
                    If ResetFlag = False Then
                        ' Row 3 of HTResistance is the layer whose thickness is treated as
                        ' insulation thickness by the goal-seek code.
                        mvarStoredInsulationThickness = HTResistance(3).Thickness
                        HTResistance(3).Thickness = Me.GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        HTResistance(3).Thickness = mvarStoredInsulationThickness
                    End If

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Returns the solver value of a GSC parameter in user units. ReturnUnits receives the unit
    ''' name and SolverValue the raw solver number. A negative solver value counts as "not set" and
    ''' the input value is returned instead. The XTS type, and any GSC parameter outside 0–3,
    ''' returns 0 with empty units.
    ''' </summary>
    Friend Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single

        ReturnUnits = ""

        Select Case solverValueType

            Case solverValueTypeEnum.solverValueTypeXTS

            Case solverValueTypeEnum.solverValueTypeGSC

                Select Case GSCParameter

                    Case 0
                        SolverValue = DesignFactorSolver
                        ' Zero counts as a valid solver value here (>=), while the DesignFactor
                        ' property treats only values above zero as set.
                        If SolverValue >= 0 Then
                            GetSolverValueInUserUnits = SolverValue
                        Else
                            GetSolverValueInUserUnits = DesignFactor(GlobalMod.diaChangeEnum.diaInput)
                        End If
                        ReturnUnits = "None"

                    Case 1

                        Select Case mvarRoughnessType
                            Case RoughnessTypeENUM.roughnessOption_GUI
                                SolverValue = eps(GlobalMod.diaChangeEnum.diaSolver)
                                ' Both branches where the units are known return eps(diaSolver)
                                ' converted from feet into RoughnessUnits. Only unrecognized units
                                ' return the raw value labelled "feet".
                                If SolverValue >= 0 And UnitsExist(RoughnessUnits) = True Then
                                    GetSolverValueInUserUnits = SolverValue * Convert_From_Feet(RoughnessUnits)
                                    ReturnUnits = RoughnessUnits
                                ElseIf UnitsExist(RoughnessUnits) = True Then
                                    GetSolverValueInUserUnits = eps(GlobalMod.diaChangeEnum.diaSolver) * Convert_From_Feet(RoughnessUnits)
                                    ReturnUnits = RoughnessUnits
                                Else
                                    GetSolverValueInUserUnits = eps(GlobalMod.diaChangeEnum.diaSolver)
                                    ReturnUnits = "feet"
                                End If

                            Case RoughnessTypeENUM.roughnessOption_Absolute
                                SolverValue = epsSolver
                                If SolverValue >= 0 Then
                                    ' Relative roughness is taken against the input ID, not the
                                    ' solver-reduced ID.
                                    GetSolverValueInUserUnits = SolverValue / IDFeet(GlobalMod.diaChangeEnum.diaInput)
                                    ReturnUnits = "None"
                                Else
                                    GetSolverValueInUserUnits = eps(GlobalMod.diaChangeEnum.diaSolver) / IDFeet(GlobalMod.diaChangeEnum.diaInput)
                                    ReturnUnits = "None"
                                End If

                            Case RoughnessTypeENUM.roughnessOption_AFTMethod3
                                SolverValue = DesignFactorSolver
                                If SolverValue > 0 Then
                                    ' A design factor above 1 lowers this roughness: DF 1.2 gives
                                    ' (1/1.2)^0.54 ≈ 0.906, so a roughness of 120 becomes about
                                    ' 108.7.
                                    mvarSolverRoughness = (1 / SolverValue) ^ 0.54 * mvarRoughness
                                    GetSolverValueInUserUnits = RoughnessSelect(GlobalMod.diaChangeEnum.diaSolver)
                                Else
                                    GetSolverValueInUserUnits = RoughnessSelect(GlobalMod.diaChangeEnum.diaInput)
                                End If
                                ' Reading the value has a side effect: the solver design factor is
                                ' reset to the input design factor, so a second call with
                                ' parameter 1 no longer applies the earlier solver factor.
                                DesignFactorSolver = DesignFactor(GlobalMod.diaChangeEnum.diaInput)
                                ReturnUnits = "None"

                            Case RoughnessTypeENUM.roughnessOption_AFTMethod12
                                SolverValue = DesignFactorSolver
                                If SolverValue > 0 Then
                                    ' Method12 scales roughness linearly: DF 1.1 on an input
                                    ' roughness of 0.001 gives 0.0011.
                                    mvarSolverRoughness = SolverValue * RoughnessSelect(GlobalMod.diaChangeEnum.diaInput)
                                    GetSolverValueInUserUnits = RoughnessSelect(GlobalMod.diaChangeEnum.diaSolver)
                                Else
                                    GetSolverValueInUserUnits = RoughnessSelect(GlobalMod.diaChangeEnum.diaInput)
                                End If
                                DesignFactorSolver = DesignFactor(GlobalMod.diaChangeEnum.diaInput)
                                ReturnUnits = "None"

                            Case RoughnessTypeENUM.roughnessOption_GUI_UserDef
                                SolverValue = epsSolver
                                ' Unlike the GUI type, a solver value of exactly zero counts as
                                ' not set here (> rather than >=).
                                If SolverValue > 0 And UnitsExist(RoughnessUnits) = True Then
                                    GetSolverValueInUserUnits = SolverValue * Convert_From_s2_ft5(RoughnessUnits)
                                    ReturnUnits = RoughnessUnits
                                ElseIf UnitsExist(RoughnessUnits) = True Then
                                    GetSolverValueInUserUnits = eps(GlobalMod.diaChangeEnum.diaSolver) * Convert_From_s2_ft5(RoughnessUnits)
                                    ReturnUnits = RoughnessUnits
                                Else
                                    ' If the units are not recognized, the raw value is returned
                                    ' labelled "None" rather than "feet".
                                    GetSolverValueInUserUnits = eps(GlobalMod.diaChangeEnum.diaSolver)
                                    ReturnUnits = "None"
                                End If

                        End Select

                    Case 2
                        SolverValue = ScalingFactorSolver
                        If SolverValue >= 0 Then
                            GetSolverValueInUserUnits = SolverValue
                            ReturnUnits = "Percent"
                        Else
                            GetSolverValueInUserUnits = ScalingFactor(GlobalMod.diaChangeEnum.diaInput)
                            ReturnUnits = "Percent"
                        End If

                    Case 3
                        SolverValue = HTResistance(3).SolverThickness()
                        If SolverValue >= 0 Then
                            GetSolverValueInUserUnits = SolverValue
                            ReturnUnits = HTResistance(3).SolverThicknessUnits()
                        Else
                            GetSolverValueInUserUnits = HTResistance(3).Thickness()
                            ReturnUnits = HTResistance(3).ThicknessUnits()
                        End If

                End Select

        End Select

    End Function

    ''' <summary>
    ''' Writes ValueToSet, which defaults to 1, into the solver-side field for the chosen GSC
    ''' parameter. GetSolverValueInUserUnits and the DesignFactor/ScalingFactor properties then pick
    ''' that field up.
    ''' </summary>
    Friend Sub TransferXTSAndGSCValuesToSolver(ByVal solverValueType As solverValueTypeEnum, Optional ByVal GSCParameter As Integer = 0, Optional ByVal ValueToSet As Single = 1)

        If solverValueType = solverValueTypeEnum.solverValueTypeAll Or solverValueType = solverValueTypeEnum.solverValueTypeGSC Then

            Select Case GSCParameter

                Case 0
                    DesignFactorSolver = ValueToSet

                Case 1
                    Select Case RoughnessType
                        Case RoughnessTypeENUM.roughnessOption_GUI, RoughnessTypeENUM.roughnessOption_Absolute, RoughnessTypeENUM.roughnessOption_GUI_UserDef
                            epsSolver = ValueToSet

                        ' For the AFT roughness methods, parameter 1 writes the same
                        ' DesignFactorSolver field as parameter 0, so the two parameters overwrite
                        ' each other.
                        Case RoughnessTypeENUM.roughnessOption_AFTMethod3, RoughnessTypeENUM.roughnessOption_AFTMethod12
                            DesignFactorSolver = ValueToSet

                    End Select

                Case 2
                    ScalingFactorSolver = ValueToSet

                Case 3

                    ' Thickness is sent to the solver only when heat transfer is modelled with one
                    ' of these four models, and only when row 3's value indexed by diaSolver is
                    ' positive; otherwise ValueToSet is dropped.
                    If IsHeatTransferModeled() = True And
                    (HeatTransferModel = HeatTransferModelEnum.htModelAirClosed Or HeatTransferModel = HeatTransferModelEnum.htModelSoil1DSteady Or
                    HeatTransferModel = HeatTransferModelEnum.htModelSoil2DTransient Or HeatTransferModel = HeatTransferModelEnum.htModelSoil2DSteady) Then

                        If HTResistance(3)(GlobalMod.diaChangeEnum.diaSolver) > 0 Then
                            HTResistance(3).SolverThickness() = ValueToSet
                        End If
                    End If

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Input and input-reduced requests always get the user value. Every other diaChangeType gets
    ''' DesignFactorSolver when it is above zero, so zero or negative means the solver value is
    ''' unset. The setter always writes the user value, whatever diaChangeType is passed.
    ''' </summary>
    Friend Property DesignFactor(Optional ByVal diaChangeType As GlobalMod.diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get

            Select Case diaChangeType

                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    DesignFactor = mvarDesignFactor
                Case Else
                    If Me.DesignFactorSolver > 0 Then
                        DesignFactor = DesignFactorSolver
                    Else
                        DesignFactor = mvarDesignFactor
                    End If
            End Select

        End Get
        Set(ByVal Value As Single)
            mvarDesignFactor = Value

        End Set
    End Property

    ''' <summary>
    ''' Same rules as DesignFactor: the solver value is used for non-input requests only when it is
    ''' positive, and the setter ignores diaChangeType.
    ''' </summary>
    Friend Property ScalingFactor(Optional ByVal diaChangeType As GlobalMod.diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get

            Select Case diaChangeType

                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    ScalingFactor = mvarScalingFactor
                Case Else
                    If Me.ScalingFactorSolver > 0 Then
                        ScalingFactor = ScalingFactorSolver
                    Else
                        ScalingFactor = mvarScalingFactor
                    End If
            End Select

        End Get
        Set(ByVal Value As Single)
            mvarScalingFactor = Value

        End Set
    End Property

    ''' <summary>
    ''' Returns True at the first goal-seek variable that is applied, targets a pipe whose tag
    ''' equals this pipe's number, and has the given parameter type. With no variables, or no match,
    ''' the result stays False.
    ''' </summary>
    Friend Function IsGSCVariableTypeUsed(ByRef GSCVarType As Integer) As Boolean
        Dim GSCcount As Integer
        Dim locGSC As CgscVariable

        IsGSCVariableTypeUsed = False

        For GSCcount = 1 To GSCManager.NumVariables
            locGSC = GSCManager.VariableObj(GSCcount)
            If locGSC.Apply = True AndAlso (locGSC.ObjectType = COMPDATA.objtypesEnum.objtypePipe And locGSC.ObjectTag = mvarNumber) AndAlso locGSC.ParameterType = GSCVarType Then
                IsGSCVariableTypeUsed = True
                Exit For
            End If
            locGSC = Nothing
        Next GSCcount

    End Function


    ''' <summary>
    ''' Translates a position in the manager's design alert sets into the set's ID, then adds or
    ''' removes that ID on this pipe. Repeating a call with the same arguments has no further
    ''' effect. Added sets are recorded with version 2.
    ''' </summary>
    Friend Sub UpdateDesignAlertUsage(ByRef DASetIndex As Integer, ByRef UseDASet As Boolean)

        Dim DASetIDofObject As Integer
        Dim DAObjectIndex As Integer

        DASetIDofObject = COMPDATA.DesignAlertMgr.DesignAlertSet(DASetIndex).DASetID
        DAObjectIndex = Me.GetDesignAlertIndexInObject(DASetIDofObject)

        If UseDASet = True Then ' Add the design alert to the object if it is not there
            If DAObjectIndex = 0 Then Me.AddDesignAlert(DASetIDofObject, 2)
        Else ' Remove the DA set if it is there
            If DAObjectIndex > 0 Then Me.RemoveDesignAlert(DASetIDofObject)
        End If


    End Sub


    ''' <summary>
    ''' Linear search over slots 1..NumDesignAlerts; 0 means not found, which works because slot 0
    ''' never holds an entry.
    ''' </summary>
    Friend Function GetDesignAlertIndexInObject(ByVal DASetID As Integer) As Integer ': Called by AddDesignAlert

        Dim ctr As Integer

        For ctr = 1 To NumDesignAlerts
            If mvarDesignAlertSetID(ctr) = DASetID Then
                GetDesignAlertIndexInObject = ctr
                Exit Function
            End If
        Next ctr

        GetDesignAlertIndexInObject = 0 'Not found

    End Function

    ''' <summary>
    ''' Does nothing if the ID is already present, which keeps IDs unique and lets
    ''' GetDesignAlertIndexInObject return the only match. Otherwise both arrays grow by one slot
    ''' together: IDs [_,5,9] plus 7 become [_,5,9,7].
    ''' </summary>
    Friend Sub AddDesignAlert(ByVal DASetID As Integer, ByVal DASetVersion As Integer)

        Dim ctr As Integer

        For ctr = 1 To NumDesignAlerts
            If mvarDesignAlertSetID(ctr) = DASetID Then
                'Already on list.  Don't add again
                Exit Sub
            End If
        Next ctr

        'Add the key to the collection
        NumDesignAlerts = NumDesignAlerts + 1
        ReDim Preserve mvarDesignAlertSetID(NumDesignAlerts)
        ReDim Preserve mvarDesignAlertVersion(NumDesignAlerts)
        mvarDesignAlertSetID(NumDesignAlerts) = DASetID
        mvarDesignAlertVersion(NumDesignAlerts) = DASetVersion

    End Sub
    ''' <summary>
    ''' Shrinks both arrays to the single unused slot 0 and discards their contents.
    ''' </summary>
    Friend Sub ClearAllDesignAlerts()

        NumDesignAlerts = 0
        ReDim mvarDesignAlertSetID(NumDesignAlerts)
        ReDim mvarDesignAlertVersion(NumDesignAlerts)

    End Sub


    ''' <summary>
    ''' Shifts later entries down over the removed one, then trims both arrays. Removing 9 from
    ''' [_,5,9,7] finds it at slot 2, copies 7 into slot 2 and trims to [_,5,7]. Removing the last
    ''' entry skips the loop and only trims. An absent ID leaves the arrays unchanged.
    ''' </summary>
    Friend Sub RemoveDesignAlert(ByVal DASetID As Integer)

        Dim Ctr As Integer
        Dim Ctr2 As Integer

        Ctr = GetDesignAlertIndexInObject(DASetID)

        If Ctr > 0 Then ' The design alert is on the pipe. Remove it.

            For Ctr2 = Ctr To NumDesignAlerts - 1
                'Move the DA entry down one. Overwriting the DA being removed
                mvarDesignAlertSetID(Ctr2) = mvarDesignAlertSetID(Ctr2 + 1)
                mvarDesignAlertVersion(Ctr2) = mvarDesignAlertVersion(Ctr2 + 1)
            Next Ctr2

            NumDesignAlerts = NumDesignAlerts - 1
            ReDim Preserve mvarDesignAlertSetID(NumDesignAlerts)
            ReDim Preserve mvarDesignAlertVersion(NumDesignAlerts)

        End If

    End Sub

    ''' <summary>
    ''' True as soon as any additional loss with a category other than NONE points to a loss item
    ''' flagged IsDynamicK. Missing items are skipped rather than dereferenced.
    ''' </summary>
    Private Function PipeHasDynamicLosses() As Boolean

        Dim addLossCount As Integer
        Dim theKey As Integer

        PipeHasDynamicLosses = False

        With AddLossObj
            For addLossCount = 1 To .NumAddLosses
                If .LossCategory(addLossCount) <> eAlternateLossEnum.NONE Then
                    If COMPDATA.AddLossMgr.AddLossItem(.LossIndex(addLossCount)) IsNot Nothing Then
                        If COMPDATA.AddLossMgr.AddLossItem(.LossIndex(addLossCount)).IsDynamicK = True Then
                            PipeHasDynamicLosses = True
                            Exit For
                        End If
                    End If
                End If
            Next addLossCount
        End With

    End Function


    ''' <summary>
    ''' Sums the equivalent length of the fittings in rows 0–7 of the pipe's table. Each fitting
    ''' count is multiplied by the value the JUNCTION lookups return for the current loss method,
    ''' diameter and roughness. Row 0 quantities are added directly as lengths. The diameter is
    ''' passed in inches.
    ''' </summary>
    Friend Function Update_Pipe_EquivLength_Total() As Single

        Dim ctr As Integer
        Dim counter As Integer
        Dim totalfittings As Single
        Dim kfactor As Single
        Dim diameter As Single
        Dim roughness As Single
        Dim fittingtype As equivLengthFittingTypeEnum

        Dim valvelosstype As equivLengthLossTypeValveEnum
        Dim elbowlosstype As equivLengthLossTypeElbowEnum
        Dim IDEOnly_Renamed As Single
        Dim equivLength As Single

        ' When the ID isn't in inches, the solver-reduced ID in feet is converted to inches (×12)
        ' instead of the ID as entered.
        If Me.IDUnits = "inches" Then
            diameter = Me.ID
        Else
            diameter = Me.IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced) * 12 'Default to reduced
        End If

        ' Only Method3 pipes pass their own roughness to the fitting lookups; every other
        ' roughness type uses the fixed value 120.
        If Me.mvarRoughnessType = RoughnessTypeENUM.roughnessOption_AFTMethod3 Then
            roughness = Me.mvarRoughness
        Else
            roughness = 120 'make sure is nonzero (for formula) but assume "perfect" pipe otherwise
        End If

        totalfittings = 0
        ' Rows 1–3 are elbows and rows 5–7 valves, each mapped to lookup variants 0–2; row 4 is
        ' the tee and row 0 the user-added length. Rows with a quantity of zero or less add
        ' nothing.
        For ctr = 0 To 7  'The last entry (8) is roughness adjustment
            If Me.PipeEquivLengthTableQuantities(ctr) > 0 Then
                If ctr >= 1 And ctr <= 3 Then
                    fittingtype = equivLengthFittingTypeEnum.equivLengthFittingTypeElbow
                    Select Case ctr
                        Case 1 : counter = 0
                        Case 2 : counter = 1
                        Case 3 : counter = 2
                    End Select
                ElseIf ctr = 4 Then
                    fittingtype = equivLengthFittingTypeEnum.equivLengthFittingTypeTee
                    counter = 0
                ElseIf ctr >= 5 And ctr <= 7 Then
                    fittingtype = equivLengthFittingTypeEnum.equivLengthFittingTypeValve
                    Select Case ctr
                        Case 5 : counter = 0
                        Case 6 : counter = 1
                        Case 7 : counter = 2
                    End Select
                Else
                    fittingtype = equivLengthFittingTypeEnum.equivLengthFittingTypeUserAdded
                End If
                Select Case fittingtype
                    Case equivLengthFittingTypeEnum.equivLengthFittingTypeElbow
                        Call JUNCTION.EquivLengthLossTypeValues_Elbows(SystemData.AltLossFactorMethod, counter, diameter, IDEOnly_Renamed, kfactor, roughness)
                        ' Three fittings of a kind whose lookup returns 2.5 add 7.5 to the total.
                        totalfittings = totalfittings + kfactor * Me.PipeEquivLengthTableQuantities(ctr)
                    Case equivLengthFittingTypeEnum.equivLengthFittingTypeTee
                        Call JUNCTION.EquivLengthLossTypeValues_Tees(SystemData.AltLossFactorMethod, counter, diameter, IDEOnly_Renamed, kfactor, roughness)
                        totalfittings = totalfittings + kfactor * Me.PipeEquivLengthTableQuantities(ctr)
                    Case equivLengthFittingTypeEnum.equivLengthFittingTypeValve
                        Call JUNCTION.EquivLengthLossTypeValues_Valves(SystemData.AltLossFactorMethod, counter, diameter, IDEOnly_Renamed, kfactor, roughness)
                        totalfittings = totalfittings + kfactor * Me.PipeEquivLengthTableQuantities(ctr)
                    Case equivLengthFittingTypeEnum.equivLengthFittingTypeUserAdded
                        totalfittings = totalfittings + Me.PipeEquivLengthTableQuantities(ctr)
                End Select
            End If
        Next

        ' Only the metric equivalent-length method rescales the sum, by the meters-to-feet factor
        ' from Convert_To_Feet. English and every other method return the sum unchanged.
        Select Case SystemData.AltLossFactorMethod
            Case alternateLossMethodEnum.alternateLossMethodEquivLength_English
            Case alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                totalfittings = Convert_To_Feet("meters") * totalfittings
        End Select

        Update_Pipe_EquivLength_Total = totalfittings

    End Function

    Friend Sub InitializeDDCPipe(ByVal iBasePipe As Integer,
    Optional ByVal TagIncrement As Integer = 1000000,
    Optional ByVal XOffset As Integer = 1000,
    Optional ByVal YOffset As Integer = 1000)

    End Sub

End Class
#End If
