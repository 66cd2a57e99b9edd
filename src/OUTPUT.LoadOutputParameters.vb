' Builds and maintains the output-parameter lists that the output screens draw from, working on
' shared module-level state (COMPDATA, OutputData, PipeInternalParams, SystemData) that must be
' filled before any of these routines run. Per-object descriptor arrays of COutputParam, used from
' index 1, are copied and filtered into list and combo controls. The units stored in each
' display-order entry are checked against the unit family of the parameter it points to. The pipe
' display order is folded onto a separate, shorter set of pipe internal parameters, and fixed
' slots of a slurry descriptor array are relabelled by slurry type. The remaining routines write
' descriptor names, grid cells or list items out to text files.
Option Compare Text

Imports System.IO
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid.Classic

Partial Module OUTPUT

    ''' <summary>
    ''' Dumps the descriptors of twelve steady-state and summary arrays to a text file, one
    ''' tab-separated line per non-null entry holding the control name, description and VRText. The
    ''' transient arrays, such as PipeTransOutputParams, are not part of this dump.
    ''' </summary>
    Private Sub PrintParametersToFile()
        Dim i As COutputParam
        ' The order of this array fixes the order of the blocks in the output file, so the Nth
        ' separator line always starts the block for the Nth array listed here.
        Dim OutputArrayList = New COutputParam()() {COMPDATA.PipeOutputParams, COMPDATA.JctOutputParams,
                                                           COMPDATA.PipeInternalParams, COMPDATA.PipeOptOutputParams,
                                                           COMPDATA.PumpSumOutputParams, COMPDATA.ValveSumOutputParams,
                                                           COMPDATA.HexSumOutputParams, COMPDATA.TankSumOutputParams,
                                                           COMPDATA.CostReportOutputParams, COMPDATA.PipeHTOutputParams,
                                                           COMPDATA.SlurryOutputParams, COMPDATA.ForceSumOutputParams}
        Dim loopOutputArray As COutputParam()
        Dim WriteTo As StreamWriter
        ' A bare file name resolves against the process's current directory, and a StreamWriter
        ' created this way overwrites any existing file rather than appending to it.
        WriteTo = New StreamWriter("OutputParameters.txt")
        For Each loopOutputArray In OutputArrayList
            ' The separator is written before the Nothing check, so an array that is Nothing still
            ' yields an empty block and the file always holds exactly twelve blocks.
            WriteTo.WriteLine("====================")
            If loopOutputArray IsNot Nothing Then
                For Each i In loopOutputArray
                    ' Null slots are skipped, which covers the unused index 0 of the 1-based
                    ' arrays as well as any ID that has no descriptor.
                    If i IsNot Nothing Then
                        WriteTo.WriteLine(i.OutputCtrlName & vbTab & i.Description & vbTab & i.VRText)
                    End If
                Next
            End If
        Next
        ' Close flushes the buffered text; lines written before this point may not be on disk
        ' until it runs.
        WriteTo.Close()
    End Sub


    ''' <summary>
    ''' Rewrites the labels of slots 7, 36, 37 and 44 to 47 of the caller's array in place, choosing
    ''' clear-water wording (Iw, Sw) when SlurryType is slurrytypeSimple and clear-fluid wording
    ''' (If, Sf) for any other type. The array must reach at least index 47 and those slots must be
    ''' non-null.
    ''' </summary>
    Friend Sub ChangeSlurryOutputParameters(ByVal LocalOutputParams As COutputParam()) 'Changes param names for slurry

        ' Slot 7 gets a new name, header and description; slots 36 and 37 change only name and
        ' header; slots 44 to 47 change name and description but keep their header text.
        With LocalOutputParams(7)
            If SystemData.SlurryType = slrSlurryTypeEnum.slurrytypeSimple Then
                .OutputCtrlName = "Iw"
                .SetHeaderText("Iw")
                .Description = "Head loss of clear water only per length of pipe - does not include the added head gradient due to slurry"
            Else
                .OutputCtrlName = "If"
                .SetHeaderText("If")
                .Description = "Head loss of clear fluid only per length of pipe - does not include the added head gradient due to slurry"
            End If
        End With
        ' For slot 36 the header keeps the parentheses of the ratio while the control name drops
        ' them, so the two strings are not interchangeable when matching by name.
        With LocalOutputParams(36)
            If SystemData.SlurryType = slrSlurryTypeEnum.slurrytypeSimple Then
                .OutputCtrlName = "Im - Iw / Sm - Sw"
                .SetHeaderText("(Im - Iw) / (Sm - Sw)")
            Else
                .OutputCtrlName = "Im - If / Sm - Sf"
                .SetHeaderText("(Im - If) / (Sm - Sf)")
            End If
        End With
        With LocalOutputParams(37)
            If SystemData.SlurryType = slrSlurryTypeEnum.slurrytypeSimple Then
                .OutputCtrlName = "Im - Iw"
                .SetHeaderText("Im - Iw")
            Else
                .OutputCtrlName = "Im - If"
                .SetHeaderText("Im - If")
            End If
        End With
        With LocalOutputParams(44)
            If SystemData.SlurryType = slrSlurryTypeEnum.slurrytypeSimple Then
                .OutputCtrlName = "Velocity Standard (at Jm equals Iw)"
                .Description = "Mean velocity of slurry based on entire pipe diameter when Jm = Iw with horizontal orientation"
            Else
                .OutputCtrlName = "Velocity Standard (at Jm equals If)"
                .Description = "Mean velocity of slurry based on entire pipe diameter when Jm = If with horizontal orientation"
            End If
        End With
        With LocalOutputParams(45)
            If SystemData.SlurryType = slrSlurryTypeEnum.slurrytypeSimple Then
                .OutputCtrlName = "Jm Standard (at Jm equals Iw)"
                .Description = "Value of head loss of slurry mixture per length of pipe which equals Iw with horizontal orientation"
            Else
                .OutputCtrlName = "Jm Standard (at Jm equals If)"
                .Description = "Value of head loss of slurry mixture per length of pipe which equals If with horizontal orientation"
            End If
        End With
        With LocalOutputParams(46)
            If SystemData.SlurryType = slrSlurryTypeEnum.slurrytypeSimple Then
                .OutputCtrlName = "Volumetric Flow Standard (at Jm equals Iw)"
                .Description = "Volumetric flow rate of slurry when Jm = Iw with horizontal orientation"
            Else
                .OutputCtrlName = "Volumetric Flow Standard (at Jm equals If)"
                .Description = "Volumetric flow rate of slurry when Jm = If with horizontal orientation"
            End If
        End With
        With LocalOutputParams(47)
            If SystemData.SlurryType = slrSlurryTypeEnum.slurrytypeSimple Then
                .OutputCtrlName = "Mass Flow Standard (at Jm equals Iw)"
                .Description = "Mass flow rate of slurry when Jm = Iw with horizontal orientation"
            Else
                .OutputCtrlName = "Mass Flow Standard (at Jm equals If)"
                .Description = "Mass flow rate of slurry when Jm = If with horizontal orientation"
            End If
        End With

        ' Runs once, after every slot has been relabelled, with both arguments False.
        LanguageObj.UpdateLanguage(False, False)

    End Sub

    ''' <summary>
    ''' Runs the unit-family check over sixteen pairs of descriptor array and display order, each
    ''' with its own count of used entries. The force summary and pipe internal lists are not passed
    ''' here.
    ''' </summary>
    Friend Sub CheckOutputUnits()   'makes sure that all units are within the correct units family
        CheckAndResetOutputUnits(COMPDATA.PipeOutputParams, COMPDATA.OutputData.DisplayOrderPipe, COMPDATA.OutputData.NumPipeParamsUsed)
        CheckAndResetOutputUnits(COMPDATA.JctOutputParams, COMPDATA.OutputData.DisplayOrderJct, COMPDATA.OutputData.NumJctParamsUsed)
        CheckAndResetOutputUnits(COMPDATA.PipeTransOutputParams, COMPDATA.OutputData.DisplayOrderPipeTrans, COMPDATA.OutputData.NumPipeTransParamsUsed)
        CheckAndResetOutputUnits(COMPDATA.JctTransOutputParams, COMPDATA.OutputData.DisplayOrderJctTrans, COMPDATA.OutputData.NumJctTransParamsUsed)
        CheckAndResetOutputUnits(COMPDATA.PumpSumOutputParams, COMPDATA.OutputData.DisplayOrderPumpSum, COMPDATA.OutputData.NumPumpSumParamsUsed)
        CheckAndResetOutputUnits(COMPDATA.HexSumOutputParams, COMPDATA.OutputData.DisplayOrderHexSum, COMPDATA.OutputData.NumHexSumParamsUsed)
        CheckAndResetOutputUnits(COMPDATA.ValveSumOutputParams, COMPDATA.OutputData.DisplayOrderValveSum, COMPDATA.OutputData.NumValveSumParamsUsed)
        CheckAndResetOutputUnits(COMPDATA.TankSumOutputParams, COMPDATA.OutputData.DisplayOrderTankSum, COMPDATA.OutputData.NumTankSumParamsUsed)
        CheckAndResetOutputUnits(COMPDATA.PumpTransSumOutputParams, COMPDATA.OutputData.DisplayOrderPumpTrans, COMPDATA.OutputData.NumPumpTransSumParamsUsed)
        CheckAndResetOutputUnits(COMPDATA.HexTransSumOutputParams, COMPDATA.OutputData.DisplayOrderHexTrans, COMPDATA.OutputData.NumHexTransSumParamsUsed)
        CheckAndResetOutputUnits(COMPDATA.ValveTransSumOutputParams, COMPDATA.OutputData.DisplayOrderValveTrans, COMPDATA.OutputData.NumValveTransSumParamsUsed)
        CheckAndResetOutputUnits(COMPDATA.TankTransSumOutputParams, COMPDATA.OutputData.DisplayOrderTankTrans, COMPDATA.OutputData.NumTankTransSumParamsUsed)
        CheckAndResetOutputUnits(COMPDATA.PipeOptOutputParams, COMPDATA.OutputData.DisplayOrderPipeOpt, COMPDATA.OutputData.NumPipeOptParamsUsed)
        CheckAndResetOutputUnits(COMPDATA.CostReportOutputParams, COMPDATA.OutputData.DisplayOrderCostReport, COMPDATA.OutputData.NumCostReportParamsUsed)
        CheckAndResetOutputUnits(COMPDATA.PipeHTOutputParams, COMPDATA.OutputData.DisplayOrderPipeHT, COMPDATA.OutputData.NumPipeHTParamsUsed)
        CheckAndResetOutputUnits(COMPDATA.SlurryOutputParams, COMPDATA.OutputData.DisplayOrderSlurry, COMPDATA.OutputData.NumSlurryParamsUsed)

    End Sub

    ''' <summary>
    ''' Walks display-order entries 1 to NumShown, looks up the descriptor each one points to by
    ''' ParamID, and replaces the entry's display units with ParameterData.PreferredUnits for the
    ''' descriptor's UnitType when the stored unit string is unknown or belongs to another family.
    ''' For example, an entry whose descriptor has UnitType 5 but whose stored unit belongs to type
    ''' 3 is reset to PreferredUnits(5). Changes are written into the OutputOrder elements
    ''' themselves.
    ''' </summary>
    Private Sub CheckAndResetOutputUnits(ByRef LocalOutputObj As COutputParam(),
                                         ByRef OutputOrder As COMPDATA.OutputDisplayStruct(), ByRef NumShown As Integer)
        Dim ParamID As Integer
        Dim UnitType As Integer
        For loopIndex As Integer = 1 To NumShown
            ParamID = OutputOrder(loopIndex).ParamID
            ' An order entry whose ParamID has no descriptor is left untouched rather than reset.
            If LocalOutputObj(ParamID) IsNot Nothing Then
                With LocalOutputObj(ParamID)
                    ' Not binds looser than =, so this reads as Not (.UnitType = -1); a UnitType
                    ' of -1 marks a parameter with no unit family, and such entries are never
                    ' reset. And is not short-circuiting, but both operands are plain property
                    ' reads.
                    If .UsesUnits And Not .UnitType = -1 Then 'If the units are not from that unit's family then revert to the default
                        ' Unknown unit strings are caught first, so IsUnitsInFamily is only asked
                        ' about unit names that exist.
                        If Not CommonStrings.UnitsExist(OutputOrder(loopIndex).OutputDisplayUnits) Then
                            OutputOrder(loopIndex).OutputDisplayUnits = ParameterData.PreferredUnits(.UnitType)
                        ElseIf Not UNITS.IsUnitsInFamily(.UnitType, OutputOrder(loopIndex).OutputDisplayUnits) Then
                            OutputOrder(loopIndex).OutputDisplayUnits = ParameterData.PreferredUnits(.UnitType)
                        End If
                    End If
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills a list box with the names of the output parameters for ObjType that pass the display
    ''' filters, passing each parameter's index along with its name. Transient object types read the
    ''' transient arrays but use the same parameter counts as their steady counterparts. An ObjType
    ''' not handled by the Select leaves MaxParams at 0, so neither loop runs and nothing is added.
    ''' </summary>
    Friend Sub LoadOutputParametersIntoList(ByRef List1 As AFTListBox, ByRef ObjType As objtypesEnum,
                                            Optional ByRef AllParameters As Boolean = False,
                                            Optional ByRef ShowTextParameters As Boolean = False)
        ' The error trap is only installed in EXE_Mode; there a failing statement is skipped and
        ' execution continues with the following statement, while in any other mode errors
        ' propagate to the caller.
        If EXE_Mode Then On Error Resume Next
        Dim LocalOutputParams As COutputParam()
        Dim MaxParams As Integer
        Dim Transient As Boolean

        ' Each case copies references for indices 1 to MaxParams into a fresh local array; index 0
        ' is never copied, matching the 1-based source arrays.
        Select Case ObjType
            Case objtypesEnum.objtypePipe
                MaxParams = PIPE_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.PipeOutputParams(Index)
                Next Index
                Transient = False
            Case objtypesEnum.objtypePipeTransient
                MaxParams = PIPE_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.PipeTransOutputParams(Index)
                Next Index
                Transient = True
            Case objtypesEnum.objtypeJct
                MaxParams = JUNCT_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.JctOutputParams(Index)
                Next Index
                Transient = False
            Case objtypesEnum.objtypeJctTransient
                MaxParams = JUNCT_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.JctTransOutputParams(Index)
                Next Index
                Transient = True
            Case objtypesEnum.objtypePumpSummary
                MaxParams = PUMP_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.PumpSumOutputParams(Index)
                Next Index
                Transient = False
            Case objtypesEnum.objtypePumpTransient
                MaxParams = PUMP_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.PumpTransSumOutputParams(Index)
                Next Index
                Transient = True
            Case objtypesEnum.objtypeValveSummary
                MaxParams = VALVE_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.ValveSumOutputParams(Index)
                Next Index
                Transient = False
            Case objtypesEnum.objtypeValveTransient
                MaxParams = VALVE_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.ValveTransSumOutputParams(Index)
                Next Index
                Transient = True
            Case objtypesEnum.objtypeHexSummary
                MaxParams = HEX_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.HexSumOutputParams(Index)
                Next Index
                Transient = False
            Case objtypesEnum.objtypeHexTransient
                MaxParams = HEX_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.HexTransSumOutputParams(Index)
                Next Index
                Transient = True
            Case objtypesEnum.objtypeTankSummary
                MaxParams = TANK_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.TankSumOutputParams(Index)
                Next Index
                Transient = False
            Case objtypesEnum.objtypeTankTransient
                MaxParams = TANK_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.TankTransSumOutputParams(Index)
                Next Index
                Transient = True
        End Select

        ' BindStart and BindEnd are both called before any item is added, so every AFTListAdd
        ' below happens after BindEnd has returned.
        With List1
            .BindStart()
            .BindEnd()
            Dim NewOutputCtrl As COutputParam
            For ParamIndex As Integer = 1 To MaxParams
                NewOutputCtrl = LocalOutputParams(ParamIndex)
                ' Four filters must all pass: DisplayStatus at least DISPLAY_NOT; a status above
                ' ALWAYS_SHOW_NOT unless AllParameters is set; for transient lists, an archive
                ' level other than Never; and not text-only unless ShowTextParameters is set. For
                ' example, a steady pipe parameter whose status equals ALWAYS_SHOW_NOT appears
                ' only when AllParameters is True.
                If NewOutputCtrl.DisplayStatus >= enumDisplayStatus.DISPLAY_NOT Then
                    If AllParameters Or NewOutputCtrl.DisplayStatus > enumDisplayStatus.ALWAYS_SHOW_NOT Then
                        If Transient = False Or NewOutputCtrl.ArchiveTransient <> archivelevelEnum.archivelevelNever Then
                            If ShowTextParameters Or NewOutputCtrl.TextOnlyOutput = False Then
                                ' Filtered entries leave gaps, so an item's position and its
                                ' parameter index differ: with parameter 3 filtered out, parameter
                                ' 4 becomes the third item but still carries 4.
                                .AFTListAdd(NewOutputCtrl.OutputCtrlName, ParamIndex)
                            End If
                        End If
                    End If
                End If
                NewOutputCtrl = Nothing
            Next ParamIndex
        End With

        ' Clearing the local array drops only its own references; the shared COMPDATA arrays keep
        ' their entries because ReDim gave this routine a separate array.
        For Index As Integer = 1 To MaxParams
            LocalOutputParams(Index) = Nothing
        Next Index
    End Sub

    ''' <summary>
    ''' Combo-box overload with a body identical to the list-box version above, so filter or case
    ''' changes made in one must be repeated here to keep both controls offering the same
    ''' parameters.
    ''' </summary>
    Friend Sub LoadOutputParametersIntoList(ByRef List1 As AFTComboBox, ByRef ObjType As objtypesEnum,
                                            Optional ByRef AllParameters As Boolean = False,
                                            Optional ByRef ShowTextParameters As Boolean = False)
        If EXE_Mode Then On Error Resume Next
        Dim LocalOutputParams As COutputParam()
        Dim MaxParams As Integer
        Dim Transient As Boolean

        Select Case ObjType
            Case objtypesEnum.objtypePipe
                MaxParams = PIPE_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.PipeOutputParams(Index)
                Next Index
                Transient = False
            Case objtypesEnum.objtypePipeTransient
                MaxParams = PIPE_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.PipeTransOutputParams(Index)
                Next Index
                Transient = True
            Case objtypesEnum.objtypeJct
                MaxParams = JUNCT_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.JctOutputParams(Index)
                Next Index
                Transient = False
            Case objtypesEnum.objtypeJctTransient
                MaxParams = JUNCT_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.JctTransOutputParams(Index)
                Next Index
                Transient = True
            Case objtypesEnum.objtypePumpSummary
                MaxParams = PUMP_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.PumpSumOutputParams(Index)
                Next Index
                Transient = False
            Case objtypesEnum.objtypePumpTransient
                MaxParams = PUMP_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.PumpTransSumOutputParams(Index)
                Next Index
                Transient = True
            Case objtypesEnum.objtypeValveSummary
                MaxParams = VALVE_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.ValveSumOutputParams(Index)
                Next Index
                Transient = False
            Case objtypesEnum.objtypeValveTransient
                MaxParams = VALVE_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.ValveTransSumOutputParams(Index)
                Next Index
                Transient = True
            Case objtypesEnum.objtypeHexSummary
                MaxParams = HEX_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.HexSumOutputParams(Index)
                Next Index
                Transient = False
            Case objtypesEnum.objtypeHexTransient
                MaxParams = HEX_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.HexTransSumOutputParams(Index)
                Next Index
                Transient = True
            Case objtypesEnum.objtypeTankSummary
                MaxParams = TANK_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.TankSumOutputParams(Index)
                Next Index
                Transient = False
            Case objtypesEnum.objtypeTankTransient
                MaxParams = TANK_OUTPUTPARAM_ID.NumOutputParams
                ReDim LocalOutputParams(MaxParams)
                For Index As Integer = 1 To MaxParams
                    LocalOutputParams(Index) = COMPDATA.TankTransSumOutputParams(Index)
                Next Index
                Transient = True
        End Select

        With List1
            .BindStart()
            .BindEnd()
            Dim NewOutputCtrl As COutputParam
            For ParamIndex As Integer = 1 To MaxParams
                NewOutputCtrl = LocalOutputParams(ParamIndex)
                If NewOutputCtrl.DisplayStatus >= enumDisplayStatus.DISPLAY_NOT Then
                    If AllParameters Or NewOutputCtrl.DisplayStatus > enumDisplayStatus.ALWAYS_SHOW_NOT Then
                        If Transient = False Or NewOutputCtrl.ArchiveTransient <> archivelevelEnum.archivelevelNever Then
                            If ShowTextParameters Or NewOutputCtrl.TextOnlyOutput = False Then
                                .AFTListAdd(NewOutputCtrl.OutputCtrlName, ParamIndex)
                            End If
                        End If
                    End If
                End If
                NewOutputCtrl = Nothing
            Next ParamIndex
        End With

        For Index As Integer = 1 To MaxParams
            LocalOutputParams(Index) = Nothing
        Next Index
    End Sub

    ''' <summary>
    ''' Rebuilds the pipe internal display order from the current pipe display order. The Pipe ID
    ''' column always comes first, then each internal parameter that any pipe parameter maps to,
    ''' added once, in the order of first appearance. Each column takes its units from the pipe
    ''' parameter that first triggered it. For example, the pipe order PipeID, VelMaxAbs,
    ''' PresMaxPos, VelMaxNeg gives PipeID in column 1, Vel in column 2 with the units of VelMaxAbs,
    ''' and Pres in column 3; VelMaxNeg adds nothing because Vel is already present.
    ''' </summary>
    Friend Sub SetPipeInternalOutputs()
        ' ShouldShow tracks which internal IDs have already been placed, so several pipe
        ' parameters that share one internal parameter produce only one column.
        Dim ShouldShow(PipeInternalOutputParamConst.NumPipeInternalOutputParamConsts) As Boolean
        If EXE_Mode Then On Error Resume Next
        ' ReDim without Preserve throws away the previous order. Slot 0 stays unused, leaving room
        ' for 29 used entries.
        ReDim OutputData.DisplayOrderPipeInternal(0 To 29)
        ' Statuses are cleared before being re-marked below, so internal parameters no longer
        ' reachable from the pipe order stop being shown.
        For loopPar As Integer = 1 To PipeInternalOutputParamConst.NumPipeInternalOutputParamConsts - 1
            PipeInternalParams(loopPar).DisplayStatus = 0
        Next loopPar
        ' Pipe ID is placed first unconditionally, whether or not the pipe order includes it.
        OutputData.NumPipeInternalParamsUsed = 1
        OutputData.DisplayOrderPipeInternal(OutputData.NumPipeInternalParamsUsed).ParamID = PipeInternalOutputParamConst.PipeID
        ' The ID column reuses the pipe list's own units when Pipe ID is used there, and otherwise
        ' falls back to the preferred units for NoUnitType.
        If IsPipeOutputParameterUsed(PIPE_OUTPUTPARAM_ID.PipeID) Then
            OutputData.DisplayOrderPipeInternal(OutputData.NumPipeInternalParamsUsed).OutputDisplayUnits = OUTPUT.GetOutputUnitsForType(objtypesEnum.objtypePipe, PIPE_OUTPUTPARAM_ID.PipeID)
        Else
            OutputData.DisplayOrderPipeInternal(OutputData.NumPipeInternalParamsUsed).OutputDisplayUnits = ParameterData.PreferredUnits(PARAM_UNITTYPE.NoUnitType)
        End If
        OutputData.DisplayOrderPipeInternal(OutputData.NumPipeInternalParamsUsed).GridColumn = OutputData.NumPipeInternalParamsUsed
        ' Every placed internal parameter gets this same status, here and in the loop below.
        PipeInternalParams(PipeInternalOutputParamConst.PipeID).DisplayStatus = enumDisplayStatus.ALWAYS_SHOW_NOT
        ShouldShow(PipeInternalOutputParamConst.PipeID) = True


        Dim ParamID As Integer
        For loopParamIndex As Integer = 1 To OutputData.NumPipeParamsUsed

            ' Max, min and similar variants of one quantity collapse to a single internal
            ' parameter. Pipe parameters with no internal counterpart, including PipeID itself,
            ' map to 0 and are ignored.
            Select Case OutputData.DisplayOrderPipe(loopParamIndex).ParamID
                Case PIPE_OUTPUTPARAM_ID.FlowOthMaxPres, PIPE_OUTPUTPARAM_ID.FlowOthMaxVel, PIPE_OUTPUTPARAM_ID.FlowOthMinPres
                    ParamID = PipeInternalOutputParamConst.FlowOth
                Case PIPE_OUTPUTPARAM_ID.FlowLflMaxPres, PIPE_OUTPUTPARAM_ID.FlowLflMaxVel, PIPE_OUTPUTPARAM_ID.FlowLflMinPres
                    ParamID = PipeInternalOutputParamConst.FlowLfl
                Case PIPE_OUTPUTPARAM_ID.FlowSndMaxPres, PIPE_OUTPUTPARAM_ID.FlowSndMaxVel, PIPE_OUTPUTPARAM_ID.FlowSndMinPres
                    ParamID = PipeInternalOutputParamConst.FlowSnd
                Case PIPE_OUTPUTPARAM_ID.VelMaxAbs, PIPE_OUTPUTPARAM_ID.VelMaxPos, PIPE_OUTPUTPARAM_ID.VelMaxNeg
                    ParamID = PipeInternalOutputParamConst.Vel
                Case PIPE_OUTPUTPARAM_ID.PresMaxAbs, PIPE_OUTPUTPARAM_ID.PresMaxPos, PIPE_OUTPUTPARAM_ID.PresMaxNeg
                    ParamID = PipeInternalOutputParamConst.Pres
                Case PIPE_OUTPUTPARAM_ID.CritForceFlowMaxPres, PIPE_OUTPUTPARAM_ID.CritForceFlowMaxVel, PIPE_OUTPUTPARAM_ID.Crit_CritCavFlowMinPos
                    ParamID = PipeInternalOutputParamConst.Critical
                Case PIPE_OUTPUTPARAM_ID.ICAV_IGS_Max, PIPE_OUTPUTPARAM_ID.ICAV_IGS_Min, PIPE_OUTPUTPARAM_ID.ICAV_IGS_ME
                    ParamID = PipeInternalOutputParamConst.ICAV_IGS
                Case PIPE_OUTPUTPARAM_ID.ICAV_X_Max, PIPE_OUTPUTPARAM_ID.ICAV_X_Min
                    ParamID = PipeInternalOutputParamConst.X
                Case PIPE_OUTPUTPARAM_ID.ICAV_Phi_Max, PIPE_OUTPUTPARAM_ID.ICAV_Phi_Min
                    ParamID = PipeInternalOutputParamConst.Phi
                Case PIPE_OUTPUTPARAM_ID.ICAV_Alpha_Max, PIPE_OUTPUTPARAM_ID.ICAV_Alpha_Min
                    ParamID = PipeInternalOutputParamConst.Alpha
                Case PIPE_OUTPUTPARAM_ID.GPC_S_Max, PIPE_OUTPUTPARAM_ID.GPC_S_Min, PIPE_OUTPUTPARAM_ID.GPC_S_ME
                    ParamID = PipeInternalOutputParamConst.Supercav_S
                Case PIPE_OUTPUTPARAM_ID.GPC_Kn_Max, PIPE_OUTPUTPARAM_ID.GPC_Kn_Min, PIPE_OUTPUTPARAM_ID.GPC_Kn_ME
                    ParamID = PipeInternalOutputParamConst.Supercav_Kn
                Case PIPE_OUTPUTPARAM_ID.FlowClosedGasParam
                    ParamID = PipeInternalOutputParamConst.FlowClosedGasParam
                Case PIPE_OUTPUTPARAM_ID.FlowClosedGasGasPressure
                    ParamID = PipeInternalOutputParamConst.FlowClosedGasPres
                Case PIPE_OUTPUTPARAM_ID.Region
                    ParamID = PipeInternalOutputParamConst.Region
                Case PIPE_OUTPUTPARAM_ID.FlowClosedTotalVolumeRatio
                    ParamID = PipeInternalOutputParamConst.ClosedTotVol
                Case PIPE_OUTPUTPARAM_ID.CavFlag
                    ParamID = PipeInternalOutputParamConst.CavFlag
                Case PIPE_OUTPUTPARAM_ID.VentedFlow
                    ParamID = PipeInternalOutputParamConst.VentedFlow
                Case PIPE_OUTPUTPARAM_ID.Quality
                    ParamID = PipeInternalOutputParamConst.Quality
                Case PIPE_OUTPUTPARAM_ID.FlowLin
                    ParamID = PipeInternalOutputParamConst.FlowLin
                Case PIPE_OUTPUTPARAM_ID.VelWavg
                    ParamID = PipeInternalOutputParamConst.VelTAvg
                Case PIPE_OUTPUTPARAM_ID.FlowWavg
                    ParamID = PipeInternalOutputParamConst.FlowTAvg
                Case PIPE_OUTPUTPARAM_ID.PresAvg
                    ParamID = PipeInternalOutputParamConst.PresAvg
                Case PIPE_OUTPUTPARAM_ID.PresTavg
                    ParamID = PipeInternalOutputParamConst.PresTAvg
                Case PIPE_OUTPUTPARAM_ID.dTdeltaX
                    ParamID = PipeInternalOutputParamConst.dTdelX
                Case Else
                    ParamID = 0
            End Select

            ' GridColumn always equals the entry's position in the order, so columns are numbered
            ' 1, 2, 3 and so on without gaps.
            If ParamID > 0 Then 'If the parameter is not in the list then add it (do not add if already in the list)
                If ShouldShow(ParamID) = False Then
                    OutputData.NumPipeInternalParamsUsed += 1
                    OutputData.DisplayOrderPipeInternal(OutputData.NumPipeInternalParamsUsed).ParamID = ParamID
                    ' Units are looked up with the pipe parameter's own ID, not the internal ID.
                    ' When PresMaxPos precedes PresMaxNeg, the Pres column uses the units chosen
                    ' for PresMaxPos.
                    OutputData.DisplayOrderPipeInternal(OutputData.NumPipeInternalParamsUsed).OutputDisplayUnits = OUTPUT.GetOutputUnitsForType(objtypesEnum.objtypePipe, OutputData.DisplayOrderPipe(loopParamIndex).ParamID)
                    OutputData.DisplayOrderPipeInternal(OutputData.NumPipeInternalParamsUsed).GridColumn = OutputData.NumPipeInternalParamsUsed
                    PipeInternalParams(ParamID).DisplayStatus = enumDisplayStatus.ALWAYS_SHOW_NOT
                    ShouldShow(ParamID) = True
                End If 'If the parameter is not in the list
            End If 'If the parameter is found and an internal parameter exists
        Next 'loopParamIndex for pipe 
    End Sub

    ''' <summary>
    ''' Writes every grid row, including any header rows at index 0, to an already open legacy file
    ''' number as one line, with cells joined by Separator. Commas are stripped before each cell is
    ''' classified, so "1,234.5" is written bare as 1234.5. Cells IsText treats as text are written
    ''' in their original form, commas kept, passed through Non_vbCrLf_String and wrapped in Quote.
    ''' </summary>
    Friend Sub ExportGrid(ByRef FileNum As Integer, ByRef Grid1 As C1FlexGridClassic, Separator As String, Quote As String)
        Dim TempStr As String
        Dim CurrRow, CurrColumn As Integer
        With Grid1
            For CurrRow = 0 To .Rows - 1
                ' Only columns up to Cols - 2 are written here; the last column is handled after
                ' the loop so the line ends without a trailing separator.
                For CurrColumn = 0 To .Cols - 2
                    TempStr = Grid1.TextMatrix(CurrRow, CurrColumn).Replace(",", "")
                    If IsText(TempStr) Then
                        Print(FileNum, Quote & CommonStrings.Non_vbCrLf_String(.TextMatrix(CurrRow, CurrColumn)) & Quote & Separator)
                    Else
                        Print(FileNum, TempStr & Separator)
                    End If
                Next
                ' PrintLine ends the row where Print did not, so each grid row becomes exactly one
                ' line in the file.
                TempStr = Grid1.TextMatrix(CurrRow, .Cols - 1).Replace(",", "")
                If IsText(TempStr) Then
                    PrintLine(FileNum, Quote & CommonStrings.Non_vbCrLf_String(.TextMatrix(CurrRow, .Cols - 1)) & Quote)
                Else
                    PrintLine(FileNum, TempStr)
                End If
            Next
        End With
    End Sub


    ''' <summary>
    ''' Writes each non-empty list item on its own line, wrapped in Quote, to an already open file
    ''' number. Blank items are skipped, so the file can have fewer lines than the list has items.
    ''' </summary>
    Private Sub ExportList(ByRef FileNum As Integer, ByRef List1 As ListBox, Separator As String, Quote As String)
        With List1
            For CurrLine As Integer = 0 To .Items.Count - 1
                If Not String.IsNullOrEmpty(List1.Items(CurrLine)) Then
                    PrintLine(FileNum, Quote & List1.Items(CurrLine) & Quote)
                End If
            Next
        End With
    End Sub
End Module
