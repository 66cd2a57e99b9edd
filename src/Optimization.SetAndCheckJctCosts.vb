Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports CDPHandler_Tableau_TLC
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraSpreadsheet.Commands.Internal

Partial Module Optimization

    ''' <summary>
    ''' Attaches cost items to each junction and reports junctions missing required cost types. It
    ''' returns 0 to continue and -31 when the user cancels the dialog.
    ''' </summary>
    Friend Function SetAndCheckJctCosts(ByRef JctIndexFromRow() As Integer, ByRef ShowInfoForm As Boolean) As Integer

        Dim Index As Integer
        Dim JctRefers As String
        Dim NumBadNames As Integer
        Dim NumItems As Integer
        Dim BadNames() As String
        Dim UseCost As Boolean
        Dim PumpConfigName As String
        Dim JctTer As Integer
        Dim k As Integer
        Dim CostType As GlobalMod.optobjCostTypeEnum
        Dim strJctRefersFromDB As String

        Dim Cost2Use As CCostItem
        Dim CVListIndex As Integer
        Dim i As Integer
        Dim j As Integer
        Dim NumObjectiveCostTypes As Integer
        Dim strCostType As String
        Dim ErrInfo As InfoForm
        Dim c As Integer
        Dim n As Integer
        Dim CheckEnergyCost As Boolean
        Dim StartIndex2 As Integer
        Dim ObjectiveCategory As optobjCategoryEnum

        ' Without the dialog the lines go to the shared info form, where the sizing assistant lists them.
        If ShowInfoForm Then ErrInfo = New InfoForm Else ErrInfo = My.Forms.InfoForm

        ' With this on, a failing statement is skipped and the run goes on.
        If EXE_Mode And SolveMod.ErrorTrap Then On Error Resume Next

        '------------ Initialize the Optimization Data -------------

        If IsAutomatedSizingUsedAny() Then
            ' Automated sizing takes its category and cost types from OptimizationData, and
            ' otherwise from CostSettings. The same choice is repeated below for the cost type
            ' list.
            ObjectiveCategory = OptimizationData.ObjectiveCategory
        Else

            ObjectiveCategory = CostSettings.CostDataType

        End If

        ' Engineering objectives use no costs. The function returns 0 before any junction flags or
        ' cost items are touched.
        If ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering Then
            SetAndCheckJctCosts = 0
            Exit Function
        End If

        NumBadNames = 0

        Dim blank As String
        blank = "".PadLeft(5)

        'Initialize cost hours
        For i = 1 To EnergyCostDatabase.NumberOfCostGroups
            EnergyCostDatabase.CostGroup(i).SetCostDurationHrs()
        Next i

        ' Both flags are cleared for every junction first, so values from an earlier run cannot
        ' remain on junctions that no longer need costs.
        For j = 1 To MaxJctIndex

            With JctObj(j)
                .CostNeeded = False
                .CostDataAvailable = False
            End With

        Next j

        '------------ Set the required junction cost information -------------

        For j = 1 To MaxJctIndex
            With JctObj(j)
                ' Only junctions with an optimization level above 0 get costs. Every junction type
                ' sets CostNeeded the same way.
                If CInt(.JctOptimizationLevel) > 0 Then
                    Select Case .JctType
                        Case 17
                            .CostNeeded = True
                            CVListIndex = GetPumpListIndex(.JPump.PumpListName)
                            If CVListIndex > 0 Then
                            End If
                        Case 9
                            .CostNeeded = True
                            'Look up the CV name here
                            CVListIndex = GetCVListIndex(.JControlValve.CVListName)
                            If CVListIndex > 0 Then
                            End If
                        Case Else
                            .CostNeeded = True
                    End Select

                End If
            End With

        Next j

        ' In automated sizing, energy costs are attached only when the operation cost type is part
        ' of the objective or info-only. Otherwise they are always attached.
        If IsAutomatedSizingUsedAny() Then

            If OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeOperation) Then

                CheckEnergyCost = True

            Else

                If IsCostTypeUsedInSizing(optobjCostTypeEnum.optobjCostTypeOperation) Then

                    CheckEnergyCost = True

                Else

                    CheckEnergyCost = False

                End If

            End If

        Else

            CheckEnergyCost = True

        End If
        If CheckEnergyCost Then

            ' Source 1 builds one fixed energy cost item from CostSettings. Source 0 reads the
            ' energy database per pump below.
            If CostSettings.EnergyCostSource = 1 Then
                Cost2Use = Nothing
                Cost2Use = New CCostItem
                With Cost2Use
                    .DataVersion = 1
                    .FormatType = 1
                    .Index = 0
                    .CostFileName = "None"
                    .CostDBDesc = "Fixed Energy Cost"
                    .CostDBIndex = 0
                    .RefersToType = 8

                    .RefersToName = "None"


                    .Name = "None" ' Takes care of Formats 1-3
                    .CostID   = 10090710
                    ' The cost type and cost-per basis are derived from CostID, not set directly.
                    .CostType = GetObjectiveCostTypeFromID(.CostID)
                    .CostPer  = GetCostPerFromID(.CostID)

                    .UsedByJct = True
                    .UsedByPipe = False
                    .DependentUnits = CostSettings.EnergyCostPerUnits
                    .Dependent2Units = "None"

                    'Set the value here so that all costs calculated will be for the same
                    'Cost Per value.
                    If UnitsExist(CostSettings.EnergyCostUnits) Then .CostValue = CostSettings.EnergyCostValue * Convert_To_USDollars(CostSettings.EnergyCostUnits)
                    .MaterialName = "None"                      'Material Class - Piping
                    .MaterialSize = "None"                      'Size - Not used by Pump or Valves, and is not the diameter for pipes
                    .MaterialType = "None"                      'Piping: Sch 40, Sch 80, etc.
                    .TableUsage = tableUsageEnum.tableUsageNone
                    .SizeScaleTable = "None"
                    .TimeScaleTable = "None"
                    .StartTime = -9999
                    .StopTime = -9999

                End With
            End If
        End If

        For j = 1 To MaxJctIndex
            With JctObj(j)

                If .CostNeeded Then
                    ' Existing items are cleared first, so repeated runs do not attach the same
                    ' cost twice.
                    .RemoveAllCostItems()

                    '------------ Look up the required cost item -------------

                    For Index = 1 To COMPDATA.JctCostDatabase.NumberOfCostItems
                        ' In automated sizing only the types in the objective plus the info-only
                        ' types are attached. Otherwise every database item is a candidate.
                        If IsAutomatedSizingUsedAny() Then

                            UseCost = False

                            If IsCostTypeUsedInSizing(COMPDATA.JctCostDatabase.CostItem(Index).CostType) Then

                                UseCost = True

                            End If

                            'Also include Info-only costs in the cost table - these are
                            'items that don't enter into the objective function but are
                            'written to output as additional information.

                            If Not UseCost Then

                                If OptimizationData.InfoOnlyCostTypes.Contains(COMPDATA.JctCostDatabase.CostItem(Index).CostType) Then

                                    UseCost = True

                                End If

                            End If

                        Else

                            UseCost = True

                        End If

                        If UseCost Then        'Only add data for the selected cost settings

                            ' A KBase item is matched by junction type and junction number rather
                            ' than by name.
                            If COMPDATA.JctCostDatabase.CostItem(Index).IsKBaseCost Then
                                'This is from old versions (version <= 7.0 of ARROW) and needs to go away
                                If .JctType = COMPDATA.JctCostDatabase.CostItem(Index).JctType Then
                                    If .Number = COMPDATA.JctCostDatabase.CostItem(Index).ObjTag Then
                                        .AddCost(COMPDATA.JctCostDatabase.CostItem(Index), False)
                                        .CostDataAvailable = True
                                    End If
                                End If

                            Else
                                'Each operation (e.g. burner) is actually a pump or an FF that uses a
                                'burner.  A pump or FF is owned by a junction AND the operation's costs
                                'may also refer to all other pumps in the system having the same name as
                                'the operations pump.  Therefore, an operation cost can only be used
                                'on the junction it refers to AND only on pumps of the specific name
                                'to which it refers.

                                If .IsCostDBUsed(COMPDATA.JctCostDatabase.CostItem(Index).CostDBDesc, False) Then
                                    strJctRefersFromDB = COMPDATA.JctCostDatabase.CostItem(Index).RefersToName
                                    ' RefersToName is comma separated. Field 1 is a junction type
                                    ' name, turned into a type here, and field 2 is the custom
                                    ' name the cost applies to.
                                    JctTer = COMPDATA.GetJctTypeFromName(GetFieldFromReference(1, strJctRefersFromDB, sepTypeEnum.SepTypeComma))
                                    JctRefers = GetFieldFromReference(2, strJctRefersFromDB, sepTypeEnum.SepTypeComma)

                                    If .JctType = 17 And .JctType = JctTer Then 'JctTer is the junction type to which the cost refers.  This should always be a pump.

                                        ' For a multi-config curve pump, a reference that carries
                                        ' a config part is added only when one of this junction's
                                        ' configs builds the same text. Without a config part, the
                                        ' name match alone is enough.
                                        If .SpecificJunctionType.NumConfigs > 1 And .SpecificJunctionType.PumpType = PumpTypeEnum.PumpTypeCurve Then

                                            SplitPumpConfigRefersTo(JctRefers, PumpConfigName)  'Returns "" if member 3 not present in pumptype field

                                            If Not String.IsNullOrEmpty(PumpConfigName) Then

                                                If .CustomName = JctRefers Then

                                                    'Look for the correct named pump name and configuration
                                                    For k = 1 To CInt(.SpecificJunctionType.NumConfigs)
                                                        ' Exit For keeps the item from being added more than
                                                        ' once when several configs match.
                                                        If PumpConfigName = BuildPumpConfigReferToText(.SpecificJunctionType.PumpConfig(k)) Then
                                                            .AddCost(COMPDATA.JctCostDatabase.CostItem(Index), False)
                                                            .CostDataAvailable = True
                                                            Exit For
                                                            'Exit the k loop
                                                        End If
                                                    Next k
                                                End If

                                            Else
                                                If .CustomName = JctRefers Then
                                                    .AddCost(COMPDATA.JctCostDatabase.CostItem(Index), False)
                                                    .CostDataAvailable = True
                                                End If
                                            End If

                                        Else
                                            If .CustomName = JctRefers Then
                                                .AddCost(COMPDATA.JctCostDatabase.CostItem(Index), False)
                                                .CostDataAvailable = True
                                            End If
                                        End If

                                    Else
                                        ' Non-pump junctions need both the name and the junction
                                        ' type to match the reference.
                                        If (.CustomName = JctRefers) And (.JctType = JctTer) Then
                                            .AddCost(COMPDATA.JctCostDatabase.CostItem(Index), False)
                                            .CostDataAvailable = True
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next Index

                    If CheckEnergyCost Then
                        If .JctType = 17 Then
                            If CostSettings.EnergyCostSource = 0 Then
                                'read the costdatabase for the Energy Cost

                                For Index = 1 To EnergyCostDatabase.NumberOfCostItems
                                    ' Database energy items are matched through their
                                    ' RefersToName, with the second argument True.
                                    If .IsCostDBUsed((EnergyCostDatabase.CostItem(Index).RefersToName), True) Then
                                        .AddCost(EnergyCostDatabase.CostItem(Index), False)
                                        .CostDataAvailable = True
                                    End If
                                Next Index

                            Else

                                'use the values in CostSettings for the Energy Cost
                                .AddCost(Cost2Use, False)
                                .CostDataAvailable = True

                            End If
                        End If

                    End If
                End If
            End With

        Next j

        If IsAutomatedSizingUsedAny() Then
            NumObjectiveCostTypes = OptimizationData.NumObjectiveCostTypes
        Else

            NumObjectiveCostTypes = CostSettings.NumCostTypes

        End If
        ' This walks display rows, not junction indices, so the report lists junctions in row
        ' order. JctIndexFromRow must hold a valid junction index for every row from 1 to
        ' MaxJctIndex.
        For i = 1 To MaxJctIndex

            j = JctIndexFromRow(i)

            ' Only junctions at level 2 or higher are checked, and only for monetary objectives.
            ' Level 1 junctions still get costs attached above but are never reported.
            If CInt(JctObj(j).JctOptimizationLevel) >= 2 And ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary Then
                With JctObj(j)
                    strCostType = ""

                    NumItems = 0

                    For k = 1 To NumObjectiveCostTypes

                        If IsAutomatedSizingUsedAny() Then

                            CostType = OptimizationData.ObjectiveCostType(k)

                        Else

                            CostType = CostSettings.CostType(k)

                        End If

                        'Operating costs don't generally have costs attached to junctions
                        'so don't report missing costs for these (hard-coded for now)

                        If CostType = optobjCostTypeEnum.optobjCostTypeOperation And Not (.JctType = 17) Then

                            UseCost = True


                        Else

                            UseCost = False

                            'Set the Used flag for the junction costs.  A junction is only used if it has at least one
                            'of each selected cost type.  May not always have a cost for every cost type due to some user error.
                            For Index = 1 To .NumCostItems

                                If .CostItem(Index).CostType = CostType Then

                                    If (.JctType = 17) And Not .CostItem(Index).IsKBaseCost Then

                                        'Pumps are the only ones with the same name appearing multiple times and must have a unique cost for each pump of the same name

                                        'Must check to see if costdatabase CostItem name refers to a source different from the specified junction.
                                        'In that case it must show up as missing here
                                        If .JPump.CurrentConfig = 0 Or Not (.JPump.PumpType = 0) Then 'Need to write this way in case .Pumptype is a restricted type
                                            UseCost = True          'Do not allow it to be false since no way to assign a cost by tag name
                                        Else
                                            ' Otherwise the cost counts only if its reference has
                                            ' no config part or names the pump's current config.
                                            JctRefers = GetFieldFromReference(2, .CostItem(Index).RefersToName, sepTypeEnum.SepTypeComma) 'returns "" if member not present

                                            SplitPumpConfigRefersTo(JctRefers, PumpConfigName)      'Returns "" if member 3 not present in pumptype field

                                            If String.IsNullOrEmpty(PumpConfigName) Then
                                                UseCost = True
                                            Else
                                                If PumpConfigName = BuildPumpConfigReferToText(.JPump.PumpConfig(.JPump.CurrentConfig)) Then
                                                    UseCost = True
                                                End If
                                            End If

                                        End If

                                    ElseIf .CostItem(Index).IsKBaseCost Then
                                        ' A KBase item satisfies the check only when it was stored
                                        ' for this junction index, refers to type 1 and has the
                                        ' same junction type.
                                        If .CostItem(Index).KBaseObjIndex = j And .CostItem(Index).RefersToType = 1 Then
                                            If .CostItem(Index).JctType = .JctType Then
                                                UseCost = True
                                            End If
                                        End If

                                    Else

                                        UseCost = True

                                    End If

                                    If UseCost Then
                                        Exit For

                                        'Make sure that Index is properly assigned at this point
                                        'Without the exit for Index is not correct - it is reset inside the outer "For k = 1 ..." loop.
                                    End If

                                End If

                            Next Index

                        End If

                        ' Missing types build a single text. With two missing types it is the two
                        ' names joined by ", ".
                        If Not UseCost Then

                            If NumItems > 0 Then strCostType = strCostType & ", "

                            strCostType = strCostType & GetObjectiveCostTypeName(CostType, False)
                            NumItems = NumItems + 1

                        End If

                    Next k

                    If NumItems > 0 Then

                        NumBadNames = NumBadNames + 1
                        ' BadNames is used from index 1 and grows by one entry per junction with
                        ' missing costs. Element 0 stays unused.
                        ReDim Preserve BadNames(NumBadNames)

                        BadNames(NumBadNames) = CStr(.NumberAndName(True, 1, False)) & " - " & strCostType

                        .CostDataAvailable = False

                    Else

                        .CostDataAvailable = True

                    End If

                End With


            End If

        Next i

        ' If none of the three modes below applies, the list is shown without header text.
        If NumBadNames > 0 Then

            If IsAutomatedSizingUsedAny() Then

                StartIndex2 = 13

                ' The header is shifted in from the front. The array grows by StartIndex2 and the
                ' existing entries are copied from the last one down, so none is overwritten
                ' before it moves. For example, with 2 bad names the array grows to 15, the
                ' entries move to 14 and 15, and slots 1 to 13 take the text.
                ReDim Preserve BadNames(NumBadNames + StartIndex2)
                For c = NumBadNames To 1 Step -1

                    BadNames(c + StartIndex2) = BadNames(c)

                Next c

                NumBadNames = NumBadNames + StartIndex2

                BadNames(1) = "These junctions do not have a cost defined for one or more of the parts of the objective"
                BadNames(2) = "(e.g. Material, Installation, etc.). Costs are defined in one or more Cost Databases, "
                BadNames(3) = "which are then connected to the model by using the Database Manager."
                BadNames(4) = ""
                BadNames(5) = "Energy Costs can be defined in one of two ways:"
                BadNames(6) = "     1) Created using the Energy Cost Database and then connected to the model using the"
                BadNames(7) = "              Database Manager."
                BadNames(8) = "     2) Specified as a fixed cost on the Sizing Objective Panel."
                BadNames(9) = ""
                BadNames(10) = "If a database name is listed for a junction, that database is not connected or may have been"
                BadNames(11) = "renamed. Please select a new cost database on the Cost tab in the junction's Properties Window."
                BadNames(12) = New String("-", 160)
                BadNames(13) = " "


            ElseIf FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then

                StartIndex2 = 13

                ReDim Preserve BadNames(NumBadNames + StartIndex2)
                For c = NumBadNames To 1 Step -1
                    BadNames(c + StartIndex2) = BadNames(c)
                Next c

                NumBadNames = NumBadNames + StartIndex2

                BadNames(1) = "These junctions do not have a cost defined for one or more of the parts selected in the"
                BadNames(2) = "Cost Settings (e.g. Material, Installation, etc.). Costs are defined in one or more Cost Databases"
                BadNames(3) = "which are then connected to the model using the Database Manager."
                BadNames(4) = ""
                BadNames(5) = "Energy Costs are defined in one of two ways:"
                BadNames(6) = "     1) Created using the Energy Cost Database and then connected to the model using the"
                BadNames(7) = "              Database Manager."
                BadNames(8) = "     2) Specified as a fixed cost in the Cost Settings Window."
                BadNames(9) = ""
                BadNames(10) = "If a database name is listed for a junction, that database is not connected or may have been"
                BadNames(11) = "renamed. Please select a new cost database on the Cost tab in the junction's Properties Window."
                BadNames(12) = New String("-", 160)
                BadNames(13) = " "

            ElseIf FORMMDI.costcalcMode = costcalcmodeEnum.costcalcPumpEnergy Then 'These are not actually Jct costs but added by the CPump.Calc... for JctDiff and LineDiff

                StartIndex2 = 9

                ReDim Preserve BadNames(NumBadNames + StartIndex2)
                For c = NumBadNames To 1 Step -1
                    BadNames(c + StartIndex2) = BadNames(c)
                Next c

                NumBadNames = NumBadNames + StartIndex2

                BadNames(1) = "These junctions do not have an energy cost defined. Energy Costs are defined in one of two ways:"
                BadNames(2) = "     1) Created using the Energy Cost Database and then connected to the model using the"
                BadNames(3) = "              Database Manager."
                BadNames(4) = "     2) Specified as a fixed cost in the Cost Settings Window."
                BadNames(5) = " "
                BadNames(6) = "If a database name is listed for a junction, that database is not connected or may have been"
                BadNames(7) = "renamed. Please select a new cost database on the Cost tab in the junction's Properties Window."
                BadNames(8) = New String("-", 160)
                BadNames(9) = " "

            End If

            ' When ShowInfoForm is False, nothing is asked. The lines go into the shared form's list,
            ' after three blank entries if the list already holds items.
            If ShowInfoForm Then

                With ErrInfo
                    ' Help topic 511 is used only when no topic is set already.
                    If .HelpTopic = 0 Then .HelpTopic = 511
                    .Text = "Insufficient Junction Cost Data"
                    .LBL_Header.Text = "The following junction names do not have the required cost data:"
                    .LBL_Question.Text = "Do you want to continue without costs for these items?"
                    .ShowOKCancelWithArray(BadNames, NumBadNames, True, False)
                    ErrInfo.ShowDialog()
                    ' Cancelling returns -31 straight away and skips the rest of the function.
                    If .Cancelled Then  'Stop
                        ErrInfo.Dispose()
                        SetAndCheckJctCosts = -31
                        Exit Function
                    End If
                End With
                ErrInfo.Dispose()

            Else

                With ErrInfo
                    If .LST_Info.Items.Count > 0 Then
                        For c = 1 To 3
                            .LST_Info.AFTListAdd("")
                        Next c
                    End If

                    For n = 1 To NumBadNames
                        .LST_Info.AFTListAdd(BadNames(n))
                    Next n

                End With
            End If

        End If

        Cost2Use = Nothing

        ' 0 is also returned when the user chose to continue despite missing costs.
        SetAndCheckJctCosts = 0
    End Function

    ''' <summary>
    ''' Values other than these three return Nothing.
    ''' </summary>
    Friend Function GetTableUsageText(ByRef Index As tableUsageEnum) As String

        Select Case Index
            Case tableUsageEnum.tableUsageNone
                GetTableUsageText = "(None)"
            Case tableUsageEnum.tableUsageMultiplier
                GetTableUsageText = "Table of Multipliers"
            Case tableUsageEnum.tableUsageCost
                GetTableUsageText = "Table of Costs"
        End Select

    End Function

    Friend Function GetTableUsageFromText(ByRef InString As String) As tableUsageEnum

        Dim i As tableUsageEnum

        ' -1 is returned when no text matches.
        GetTableUsageFromText = -1
        ' Only values 0 to 2 are tried, so a text maps back only if its enum value lies in that
        ' range.
        For i = 0 To 2
            If GetTableUsageText(i) = InString Then

                GetTableUsageFromText = i
                Exit Function
            End If

        Next i

    End Function

End Module
