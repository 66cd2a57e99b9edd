Partial Friend Class CScenario

    ''' <summary>
    ''' Fills LocalOptCtrlUDT from the named values of the scenario's saved optimization record.
    ''' Fields whose names are absent keep their current values unless a default is set explicitly
    ''' below.
    ''' </summary>
    Private Sub BuildOptCtrl(ByRef ScenarioIndex As Integer, ByRef LocalOptCtrlUDT As OPTIMIZATION.OptimizationInfo, ByRef ErrLocation As String)

        ' Rebuild Optimization settings from XXXX.FLW file params
        Dim VariableName As String
        Dim VariableData As String
        Dim VariableDataItemD As Double
        Dim VariableDataItemI As Integer

        ' Initialize Variables
        Dim ErrReturn As Integer = 0         ' Continue working w/no error
        Dim i, j As Integer
        Dim DataCount As Integer = 0
        Dim ErrCode As Integer
        Dim Start As Integer
        Dim TotalNumDataItem As Integer
        Dim Separators As Integer = 0
        Dim UsePrice As Boolean

        ErrLocation = ""

        ' The reader is loaded from the scenario being restored before any GetInputLine call.
        ' Index 0 means this instance; any other index is looked up through the scenario manager.
        If ScenarioIndex = 0 Then
            SendDataToReadMod(4)
        Else
            Dim scenario As CScenario
            scenario = COMPDATA.ScenarioMgr.Scenario(ScenarioIndex)
            scenario.SendDataToReadMod(4)
        End If


        ' *****************
        ' Begin Reading Inputs
        '
        ' #Begin Data Record

        ' OptimizationLevel integer (Attribute of Optimization Object)
        VariableName = "OptimizationLevel"
        ' When the name is not found, DataCount is 0 and the field keeps the value it already
        ' held. This is how older files fall back to defaults.
        Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

        ' Flag error return if necessary
        If DataCount = 0 And ErrReturn Then
            Exit Sub
        Else
            If DataCount > 0 Then
                ' OptimizationLevel is applied whether or not automated sizing is in use.
                LocalOptCtrlUDT.OptimizeLevel = CommonNumbers.CInteger(VariableData, False)
            End If
        End If

        ' GeneralStrategy integer (Attribute of Optimization Object)
        If GlobalMod.IsAutomatedSizingUsedAny Then
            ' All fields from here through ShowOnlyCommonSizingMethods are read only when
            ' automated sizing is used. Otherwise only OptimizationLevel is applied.
            VariableName = "GeneralStrategy"
            Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

            ' Flag error return if necessary
            If DataCount = 0 And ErrReturn Then
                Exit Sub
            Else
                If DataCount > 0 Then
                    LocalOptCtrlUDT.GeneralStrategy = CommonNumbers.CInteger(VariableData, False)
                End If
            End If

            ' Method integer (Attribute of Optimization Object)
            VariableName = "Method"
            Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

            ' Flag error return if necessary
            If DataCount = 0 And ErrReturn Then
                Exit Sub
            Else
                If DataCount > 0 Then
                    LocalOptCtrlUDT.Method = CommonNumbers.CInteger(VariableData, False)
                End If
            End If

            ' Transfer Method value to GenStrat_Active is from 5 to 9
            If LocalOptCtrlUDT.Method >= 5 And LocalOptCtrlUDT.Method <= 9 Then
                ' Method values 5 through 9 override the GeneralStrategy read just above, so this
                ' must stay after both reads. For example, Method 7 with a saved GeneralStrategy
                ' of 3 ends with GeneralStrategy 1.
                LocalOptCtrlUDT.GeneralStrategy = 1
            End If

            ' MinMaxFlag 0-min objective function, 1-maximize it (Attribute of Optimization Object)
            VariableName = "MinMaxFlag"
            Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

            ' Flag error return if necessary
            If DataCount = 0 And ErrReturn Then
                Exit Sub
            Else
                If DataCount > 0 Then
                    LocalOptCtrlUDT.MinMaxFlag = CommonNumbers.CInteger(VariableData, False)
                End If
            End If

            ' ObjectiveCategory integer type(Physical, Money)  Attribute of Optimization Object
            VariableName = "ObjectiveCategory"
            Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

            ' Flag error return if necessary
            If DataCount = 0 And ErrReturn Then
                Exit Sub
            Else
                If DataCount > 0 Then
                    ' ObjectiveCategory must be read before the older-format branch below tests it
                    ' for the monetary category.
                    LocalOptCtrlUDT.ObjectiveCategory = CType(CommonNumbers.CInteger(VariableData, False), Optimization.optobjCategoryEnum)
                End If
            End If


            ' NumObjectiveCostTypes integer  Attribute of Optimization Object
            VariableName = "NumberOfObjectiveCostTypes"
            Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

            ' Flag error return if necessary
            If DataCount = 0 And ErrReturn Then
                Exit Sub
            Else
                If DataCount > 0 Then
                    ' The count is clamped to the array's upper bound so the loop below cannot
                    ' index past it. For example, a saved 6 with UBound 4 gives 4. Slots are used
                    ' from 1, so element 0 is not filled here.
                    LocalOptCtrlUDT.NumObjectiveCostTypes = Math.Min(CommonNumbers.CInteger(VariableData, False), UBound(LocalOptCtrlUDT.ObjectiveCostType))
                End If
            End If

            ' ObjectiveCostTypes integer  Attribute of Optimization Object
            VariableName = "ObjectiveCostTypes"
            Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

            ' Flag error return if necessary
            If DataCount = 0 And ErrReturn Then
                Exit Sub
            Else
                If DataCount > 0 Then
                    ' first data item is at position 1 in VariableData
                    Start = 1
                    ErrLocation = "Objective Cost Types"
                    ' Start is reset to 1 before each list and passed to every item read in turn,
                    ' so the loop walks the items in order. If the count line is absent, the loop
                    ' uses whatever NumObjectiveCostTypes already held.
                    For i = 1 To LocalOptCtrlUDT.NumObjectiveCostTypes
                        ' ********
                        ' here implicit assumes an integer type
                        Call READMOD.GetIntegerData(VariableData, Start, CType(Separators, GlobalMod.sepTypeEnum), VariableDataItemI, ErrCode)
                        ' The item is stored before ErrCode is checked, so a failed parse still
                        ' writes that slot. The Exit Sub then skips every later field in the
                        ' record, which keep their prior values.
                        LocalOptCtrlUDT.ObjectiveCostType(i) = CType(VariableDataItemI, GlobalMod.optobjCostTypeEnum)

                        If ErrCode > 0 Then
                            Exit Sub
                        End If
                    Next i
                End If
            End If

            ' Number of ReportOnly Cost Types integer  Attribute of Optimization Object
            VariableName = "NumberOfInfoOnlyCostTypes"
            Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

            ' Flag error return if necessary
            If DataCount = 0 And ErrReturn Then
                Exit Sub
            Else
                If DataCount > 0 Then
                    ' save it to be sure
                    i = CommonNumbers.CInteger(VariableData, False)

                    ' InfoOnly Cost centrals
                    LocalOptCtrlUDT.InfoOnlyCostTypes.Clear()
                    ' The list is cleared first so that saved entries replace, rather than add to,
                    ' the existing ones.
                    VariableName = "InfoOnlyCostTypes"
                    Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

                    ' Exit if bad data found
                    If DataCount = 0 And ErrReturn Then
                        Exit Sub
                    Else
                        If DataCount > 0 Then
                            ' first data item is at position 1 in VariableData
                            Start = 1
                            ErrLocation = "Info Only Cost Types"
                            For j = 1 To i
                                ' ********
                                ' here implicit assumes an integer type
                                Call READMOD.GetIntegerData(VariableData, Start, CType(Separators, GlobalMod.sepTypeEnum), VariableDataItemI, ErrCode)
                                LocalOptCtrlUDT.InfoOnlyCostTypes.Add(CType(VariableDataItemI, GlobalMod.optobjCostTypeEnum))
                                If ErrCode > 0 Then
                                    Exit Sub
                                End If
                            Next j
                        End If

                        ' This runs once the info-only list is rebuilt, whether or not
                        ' InfoOnlyCostTypes had data.
                        Optimization.UpdateMonetaryOptLevelVariables()

                    End If
                Else
                    ' Read Monetary Cost Options

                    UsePrice = False

                    ' MaterialOptLevel integer  Attribute of Optimization Object
                    VariableName = "MaterialOptLevel"

                    ' When NumberOfInfoOnlyCostTypes is absent, the four per-cost levels are read
                    ' instead. Under the monetary category, the objective and info-only lists are
                    ' then rebuilt from those levels, replacing the lists read earlier.
                    Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

                    ' Flag error return if necessary
                    If DataCount = 0 And ErrReturn Then
                        Exit Sub
                    Else
                        If DataCount > 0 Then
                            LocalOptCtrlUDT.MaterialOptLevel = CType(CommonNumbers.CInteger(VariableData, False), GlobalMod.optlevelEnum)
                            UsePrice = True
                        End If
                    End If

                    ' InstallOptLevel integer  Attribute of Optimization Object
                    VariableName = "InstallOptLevel"

                    Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

                    ' Flag error return if necessary
                    If DataCount = 0 And ErrReturn Then
                        Exit Sub
                    Else
                        If DataCount > 0 Then
                            LocalOptCtrlUDT.InstallOptLevel = CType(CommonNumbers.CInteger(VariableData, False), GlobalMod.optlevelEnum)
                            UsePrice = True
                        End If
                    End If

                    ' EnergyOptLevel integer  Attribute of Optimization Object
                    VariableName = "EnergyOptLevel"

                    Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

                    ' Flag error return if necessary
                    If DataCount = 0 And ErrReturn Then
                        Exit Sub
                    Else
                        If DataCount > 0 Then
                            LocalOptCtrlUDT.EnergyOptLevel = CType(CommonNumbers.CInteger(VariableData, False), GlobalMod.optlevelEnum)
                            UsePrice = True
                        End If
                    End If

                    ' MaintOptLevel integer  Attribute of Optimization Object
                    VariableName = "MaintOptLevel"

                    Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

                    ' Flag error return if necessary
                    If DataCount = 0 And ErrReturn Then
                        Exit Sub
                    Else
                        If DataCount > 0 Then
                            LocalOptCtrlUDT.MaintOptLevel = CType(CommonNumbers.CInteger(VariableData, False), GlobalMod.optlevelEnum)
                            UsePrice = True
                        End If
                    End If

                    ' set objective cost types based on cost settings
                    If LocalOptCtrlUDT.ObjectiveCategory = Optimization.optobjCategoryEnum.optobjCatMonetary Then
                        ' discrete
                        LocalOptCtrlUDT.NumObjectiveCostTypes = 0

                        ' The objective list is filled in a fixed order: material, installation,
                        ' operation, maintenance. For example, Material and Energy discrete gives
                        ' a count of 2, with slot 1 Material and slot 2 Operation. Up to four
                        ' slots are written, so ObjectiveCostType needs an upper bound of at least
                        ' 4.
                        If LocalOptCtrlUDT.MaterialOptLevel = GlobalMod.optlevelEnum.optlevelDiscrete Then
                            LocalOptCtrlUDT.NumObjectiveCostTypes = LocalOptCtrlUDT.NumObjectiveCostTypes + 1
                            LocalOptCtrlUDT.ObjectiveCostType(LocalOptCtrlUDT.NumObjectiveCostTypes) = GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial
                        End If

                        If LocalOptCtrlUDT.InstallOptLevel = GlobalMod.optlevelEnum.optlevelDiscrete Then
                            LocalOptCtrlUDT.NumObjectiveCostTypes = LocalOptCtrlUDT.NumObjectiveCostTypes + 1
                            LocalOptCtrlUDT.ObjectiveCostType(LocalOptCtrlUDT.NumObjectiveCostTypes) = GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation
                        End If

                        If LocalOptCtrlUDT.EnergyOptLevel = GlobalMod.optlevelEnum.optlevelDiscrete Then
                            LocalOptCtrlUDT.NumObjectiveCostTypes = LocalOptCtrlUDT.NumObjectiveCostTypes + 1
                            LocalOptCtrlUDT.ObjectiveCostType(LocalOptCtrlUDT.NumObjectiveCostTypes) = GlobalMod.optobjCostTypeEnum.optobjCostTypeOperation
                        End If

                        If LocalOptCtrlUDT.MaintOptLevel = GlobalMod.optlevelEnum.optlevelDiscrete Then
                            LocalOptCtrlUDT.NumObjectiveCostTypes = LocalOptCtrlUDT.NumObjectiveCostTypes + 1
                            LocalOptCtrlUDT.ObjectiveCostType(LocalOptCtrlUDT.NumObjectiveCostTypes) = GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance
                        End If

                        ' InfoOnly Cost centrals
                        LocalOptCtrlUDT.InfoOnlyCostTypes.Clear()
                        ' A level that is neither discrete nor report-only lands in neither list.
                        If LocalOptCtrlUDT.MaterialOptLevel = GlobalMod.optlevelEnum.optlevelCostReportOnly Then
                            LocalOptCtrlUDT.InfoOnlyCostTypes.Add(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial)
                        End If

                        If LocalOptCtrlUDT.InstallOptLevel = GlobalMod.optlevelEnum.optlevelCostReportOnly Then
                            LocalOptCtrlUDT.InfoOnlyCostTypes.Add(GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation)
                        End If

                        If LocalOptCtrlUDT.EnergyOptLevel = GlobalMod.optlevelEnum.optlevelCostReportOnly Then
                            LocalOptCtrlUDT.InfoOnlyCostTypes.Add(GlobalMod.optobjCostTypeEnum.optobjCostTypeOperation)
                        End If

                        If LocalOptCtrlUDT.MaintOptLevel = GlobalMod.optlevelEnum.optlevelCostReportOnly Then
                            LocalOptCtrlUDT.InfoOnlyCostTypes.Add(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance)
                        End If

                    End If

                End If


                ' CostSettingType integer  Attribute of Optimization Object
                VariableName = "CostSettingType"
                ' CostSettingType is read on both the newer and older cost-type paths.
                Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

                ' Flag error return if necessary
                If DataCount = 0 And ErrReturn Then
                    Exit Sub
                Else
                    If DataCount > 0 Then
                        LocalOptCtrlUDT.CostSettingType = CType(CommonNumbers.CInteger(VariableData, False), OPTIMIZATION.costsettingtypeEnum)
                    End If
                End If

            End If

            ' DependentDesign integer  Attribute of Optimization Object
            VariableName = "DependentDesign"
            Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

            ' Flag error return if necessary
            If DataCount = 0 And ErrReturn Then
                Exit Sub
            Else
                If DataCount > 0 Then LocalOptCtrlUDT.DependentDesignCase = CommonNumbers.CInteger(VariableData, False)
            End If

            ' Perturbation integer  Attribute of Optimization Object
            VariableName = "Perturbation"
            Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

            ' Flag error return if necessary
            If DataCount = 0 And ErrReturn Then
                Exit Sub
            Else
                ' The Perturbation value is held in DerivativeMethod only until GradientInfo is
                ' applied below.
                If DataCount > 0 Then LocalOptCtrlUDT.DerivativeMethod = CommonNumbers.CInteger(VariableData, False)
            End If

            ' NumGradientInfo integer  Attribute of Optimization Object
            VariableName = "NumGradientInfo"
            Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

            ' Flag error return if necessary
            If DataCount = 0 And ErrReturn Then
                Exit Sub
            Else
                If DataCount > 0 Then
                    ' When the count is absent, the number of slots the array already describes is
                    ' used instead.
                    TotalNumDataItem = CommonNumbers.CInteger(VariableData, False)
                Else
                    ' use the info that the coding expects
                    TotalNumDataItem = LocalOptCtrlUDT.NumDOTCtrlData
                End If
            End If

            ' GradientInfo type real  Attribute of Optimization Object
            VariableName = "GradientInfo"
            Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

            ' Flag error return if necessary
            If DataCount = 0 And ErrReturn Then
                Exit Sub
            Else
                If DataCount > 0 And TotalNumDataItem > 0 Then
                    ' first data item is at position 1 in VariableData
                    Start = 1
                    ErrLocation = "Gradient Information"
                    ' The count is clamped to the array bound. For example, a file count of 30
                    ' with UBound 25 reads 25 items. Slots past the count keep their prior values.
                    For i = 1 To Math.Min(TotalNumDataItem, UBound(LocalOptCtrlUDT.DOTCtrlData))
                        ' hard code the values to use for this input
                        Select Case LocalOptCtrlUDT.DOTCtrlData(i).ParamType
                            ' ********
                            ' here implicit assumes an integer type
                            Case OPTIMIZATION.ParamTypeEnum.ParamIsInteger, Optimization.ParamTypeEnum.ParamIsIntegerOutsideArray
                                Call READMOD.GetIntegerData(VariableData, Start, CType(Separators, GlobalMod.sepTypeEnum), VariableDataItemI, ErrCode)
                                ' On a parse failure the slot keeps its prior value and the loop
                                ' continues, unlike the cost-type lists, which exit.
                                If ErrCode = 0 Then
                                    LocalOptCtrlUDT.DOTCtrlData(i).ParamVal = VariableDataItemI
                                End If

                            Case OPTIMIZATION.ParamTypeEnum.ParamIsReal, Optimization.ParamTypeEnum.ParamIsRealOutsideArray
                                Call READMOD.GetDoubleData(VariableData, Start, CType(Separators, GlobalMod.sepTypeEnum), VariableDataItemD, ErrCode)
                                If ErrCode = 0 Then
                                    LocalOptCtrlUDT.DOTCtrlData(i).ParamVal = VariableDataItemD
                                End If

                            ' Other parameter types consume no item, so the next item in the data
                            ' goes to the next slot of a handled type.
                            Case Else
                                ' Not implemented because no values found (i.e. not a DOT Method)
                        End Select
                    Next i

                    ' Save Perturbation Value if DOT Method Number is -1
                    If LocalOptCtrlUDT.DerivativeMethod = -1 And CommonNumbers.NearLong(LocalOptCtrlUDT.DOTCtrlData(20).ParamVal, True) = 0 Then
                        ' When Perturbation was -1 and slot 20 rounds to 0, -1 is copied into slot
                        ' 20, so the next statement keeps -1 instead of replacing it with 0. Slot
                        ' 20 then always decides DerivativeMethod. This needs DOTCtrlData to reach
                        ' index 20. If GradientInfo is absent or its count is 0, this block is
                        ' skipped and DerivativeMethod stays as read from Perturbation.
                        LocalOptCtrlUDT.DOTCtrlData(20).ParamVal = LocalOptCtrlUDT.DerivativeMethod
                    End If

                    ' Set DerivativeMethod to DOT Method Value
                    LocalOptCtrlUDT.DerivativeMethod = CInt(LocalOptCtrlUDT.DOTCtrlData(20).ParamVal)

                End If
            End If

            ' NumGeneticInfo integer  Attribute of Optimization Object
            VariableName = "NumGeneticInfo"
            Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

            ' Flag error return if necessary
            If DataCount = 0 And ErrReturn Then
                Exit Sub
            Else
                If DataCount > 0 Then
                    TotalNumDataItem = CommonNumbers.CInteger(VariableData, False)
                Else
                    ' use the info that the coding expects
                    TotalNumDataItem = LocalOptCtrlUDT.NumGACtrlData
                End If
            End If

            ' GeneticInfo type real  Attribute of Optimization Object
            VariableName = "GeneticInfo"
            Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

            ' Flag error return if necessary
            If DataCount = 0 And ErrReturn Then
                Exit Sub
            Else
                If DataCount > 0 And TotalNumDataItem > 0 Then
                    ' first data item is at position 1 in VariableData
                    Start = 1
                    ErrLocation = "Genetic Algorithm Information"
                    ErrCode = 0
                    For i = 1 To Math.Min(TotalNumDataItem, UBound(LocalOptCtrlUDT.GACtrlData))
                        ' hard code the values to use for this input
                        Select Case LocalOptCtrlUDT.GACtrlData(i).ParamType
                            ' ********
                            ' here implicit assumes an integer type
                            Case OPTIMIZATION.ParamTypeEnum.ParamIsInteger, Optimization.ParamTypeEnum.ParamIsIntegerOutsideArray
                                Call READMOD.GetIntegerData(VariableData, Start, CType(Separators, GlobalMod.sepTypeEnum), VariableDataItemI, ErrCode)
                                ' The value is stored even when the parse failed. The check below
                                ' then exits, skipping CommonSizeGroupType and everything after
                                ' it.
                                LocalOptCtrlUDT.GACtrlData(i).ParamVal = VariableDataItemI

                            Case OPTIMIZATION.ParamTypeEnum.ParamIsReal, Optimization.ParamTypeEnum.ParamIsRealOutsideArray
                                Call READMOD.GetDoubleData(VariableData, Start, CType(Separators, GlobalMod.sepTypeEnum), VariableDataItemD, ErrCode)
                                LocalOptCtrlUDT.GACtrlData(i).ParamVal = VariableDataItemD
                        End Select

                        If ErrCode > 0 Then
                            Exit Sub
                        End If
                    Next i
                End If
            End If

            ' CommonSizeGroups type integer  Attribute of Integer Value
            VariableName = "CommonSizeGroupType"
            Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

            ' Flag error return if necessary
            If DataCount = 0 And ErrReturn Then
                Exit Sub
            Else
                If DataCount > 0 Then
                    LocalOptCtrlUDT.CommonSizeGroupType = CType(CommonNumbers.CInteger(VariableData, False), OPTIMIZATION.comsizegroupEnum)
                Else
                    ' An absent value resets to AllSame rather than keeping the prior value.
                    LocalOptCtrlUDT.CommonSizeGroupType = Optimization.comsizegroupEnum.comsizegroupAllSame
                End If
            End If

            ' LockAfterRun type integer  Attribute of Boolean Value
            VariableName = "LockAfterRun"
            Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

            ' Flag error return if necessary
            If DataCount = 0 And ErrReturn Then
                Exit Sub
            Else
                If DataCount > 0 Then
                    'Global ok, already read
                    LocalOptCtrlUDT.LockAfterRun = CommonNumbers.CBoolean(VariableData)
                Else
                    ' default to what ever the current global preference is...complicates what the old files mean & do
                    LocalOptCtrlUDT.LockAfterRun = COMPDATA.GeneralPref.LockAfterRun
                End If
            End If


            ' SizingPanelLockStatus type integer  Attribute of Control Optimization UDT
            VariableName = "PanelLockStatus"
            Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

            ' Flag error return if necessary
            If DataCount = 0 And ErrReturn Then
                Exit Sub
            Else
                If DataCount > 0 Then
                    ' Always read 7 array elements.
                    ' first data item is at position 1 in VariableData
                    Start = 1
                    ErrLocation = "Sizing Panel Lock Status"
                    ' Exactly seven flags are read into indices 0 to 6, so PanelLockStatus needs
                    ' an upper bound of at least 6. A nonzero item becomes True.
                    For i = 0 To 6
                        Call READMOD.GetBooleanData(VariableData, Start, CType(Separators, GlobalMod.sepTypeEnum), VariableDataItemI, ErrCode)
                        ' The flag is stored before ErrCode is checked, and a failure skips the
                        ' two remaining fields.
                        LocalOptCtrlUDT.PanelLockStatus(i) = CBool(VariableDataItemI)
                        If ErrCode > 0 Then
                            Exit Sub
                        End If
                    Next i
                End If
            End If

            ' OptLevelIsDiscrete Attribute of Optimization CtrlUDT
            VariableName = "OptLevelIsDiscrete"
            Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

            ' Flag error return if necessary
            If DataCount = 0 And ErrReturn Then
                Exit Sub
            Else
                If DataCount > 0 Then
                    'get new value, already read
                    LocalOptCtrlUDT.OptLevelIsDiscrete = CommonNumbers.CBoolean(VariableData)
                Else
                    ' An absent value means non-discrete.
                    LocalOptCtrlUDT.OptLevelIsDiscrete = False
                End If
            End If

            ' ShowOnlyCommonSizingMethods Attribute of Optimization CtrlUDT
            VariableName = "ShowOnlyCommonSizingMethods"
            Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

            ' Flag error return if necessary
            If DataCount = 0 And ErrReturn Then
                Exit Sub
            Else
                If DataCount > 0 Then
                    'get new value, already read
                    LocalOptCtrlUDT.ShowOnlyCommonSizingMethods = CommonNumbers.CBoolean(VariableData)
                Else
                    ' An absent value means only common sizing methods are shown.
                    LocalOptCtrlUDT.ShowOnlyCommonSizingMethods = True
                End If
            End If
        End If

        ' This is the end of the record
        If Not ErrReturn Then
            ' ErrReturn stays 0, so a normal finish clears the label set by the list reads. An
            ' early Exit Sub leaves ErrLocation naming the list that failed, for example
            ' "Objective Cost Types".
            ErrLocation = ""
        End If

    End Sub

    ''' <summary>
    ''' Fills LocalOptCtrlUDT's gradient settings and rebuilds the sensitivity variable and goal
    ''' lists from the scenario's saved record.
    ''' </summary>
    Private Sub BuildGSCCtrl(ByRef ScenarioIndex As Integer, _
                            ByRef LocalOptCtrlUDT As OPTIMIZATION.OptimizationInfo, _
                            ByRef LocalGSCVariables As CDynArray, _
                            ByRef LocalGSCGoals As CDynArray, _
                            ByRef ErrLocation As String)

        ' Rebuild Global Sensitivity Analysis settings from XXXX.FLW file params
        Dim VariableName As String
        Dim VariableData As String
        Dim VariableDataItemI As Integer         ' works for integer or long type
        Dim VariableDataItemD As Double         ' works for single or double type

        ' Initialize Variables
        Dim ErrReturn As Integer = 0               ' Continue working w/no error
        Dim i As Integer
        Dim DataCount As Integer = 0

        ' Use for key info read and convert from ASCII type data to other data types
        Dim ErrCode As Integer
        Dim Start As Integer
        Dim TotalNumDataItem As Integer
        Dim Separators As Integer = 0

        ErrLocation = ""

        If ScenarioIndex = 0 Then
            SendDataToReadMod(-3)
        Else
            Dim scenario As CScenario
            scenario = COMPDATA.ScenarioMgr.Scenario(ScenarioIndex)
            scenario.SendDataToReadMod(-3)
        End If

        ' *****************
        ' Begin Reading Inputs
        '
        ' #Begin Data Record

        ' OptimizationLevel integer (Attribute of Optimization Object)
        VariableName = "OptimizationLevel"
        Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

        ' Flag error return if necessary
        If DataCount = 0 And ErrReturn Then
            Exit Sub
        Else
            If DataCount > 0 Then
                LocalOptCtrlUDT.OptimizeLevel = CommonNumbers.CInteger(VariableData, False)
            End If
        End If

        ' NumGradientInfo integer  Attribute of Optimization Object
        VariableName = "NumGradientInfo"
        Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

        ' Flag error return if necessary
        If DataCount = 0 And ErrReturn Then
            Exit Sub
        Else
            If DataCount > 0 Then
                TotalNumDataItem = CommonNumbers.CInteger(VariableData, False)
            Else
                ' use the info that the coding expects
                TotalNumDataItem = LocalOptCtrlUDT.NumDOTCtrlData
            End If
        End If

        ' GradientInfo type real  Attribute of Optimization Object
        VariableName = "GradientInfo"
        Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

        ' Flag error return if necessary
        If DataCount = 0 And ErrReturn Then
            Exit Sub
        Else
            If DataCount > 0 And TotalNumDataItem > 0 Then
                ' first data item is at position 1 in VariableData
                Start = 1
                ErrLocation = "Gradient Information"
                For i = 1 To Math.Min(TotalNumDataItem, UBound(LocalOptCtrlUDT.DOTCtrlData))
                    ' hard code the values to use for this input
                    Select Case LocalOptCtrlUDT.DOTCtrlData(i).ParamType
                        ' ********
                        ' here implicit assumes an integer type
                        Case OPTIMIZATION.ParamTypeEnum.ParamIsInteger, Optimization.ParamTypeEnum.ParamIsIntegerOutsideArray
                            Call READMOD.GetIntegerData(VariableData, Start, CType(Separators, GlobalMod.sepTypeEnum), VariableDataItemI, ErrCode)
                            If ErrCode = 0 Then
                                LocalOptCtrlUDT.DOTCtrlData(i).ParamVal = VariableDataItemI
                            End If

                        Case OPTIMIZATION.ParamTypeEnum.ParamIsReal, Optimization.ParamTypeEnum.ParamIsRealOutsideArray
                            Call READMOD.GetDoubleData(VariableData, Start, CType(Separators, GlobalMod.sepTypeEnum), VariableDataItemD, ErrCode)
                            If ErrCode = 0 Then
                                LocalOptCtrlUDT.DOTCtrlData(i).ParamVal = VariableDataItemD
                            End If

                        ' This method reads no Perturbation, so after the loop DerivativeMethod is
                        ' taken directly from slot 20. Slot 20 must exist in DOTCtrlData.
                        Case Else
                    End Select
                Next i

                ' Set DerivativeMethod to DOT Method Value
                LocalOptCtrlUDT.DerivativeMethod = CInt(LocalOptCtrlUDT.DOTCtrlData(20).ParamVal)

            End If
        End If

        'Reset local and global GSC Analysis settings.
        LocalGSCVariables.ClearAllElements()
        ' Both lists are emptied even when VariablesApplied or GoalsApplied is absent, so an older
        ' file yields empty lists rather than earlier entries.
        LocalGSCGoals.ClearAllElements()

        'Re-populate the GSC Variables settings.
        VariableName = "VariablesApplied"
        Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

        ' Flag error return if necessary
        If DataCount = 0 And ErrReturn Then
            Exit Sub
        Else
            If DataCount > 0 Then
                Start = 1
                ' The first item is the count, followed by that many ids. For example, the items
                ' 3, 4, 0, 7 add 4 and 7 and skip 0. A count of 0 or less adds nothing.
                Call READMOD.GetIntegerData(VariableData, Start, CType(Separators, GlobalMod.sepTypeEnum), TotalNumDataItem, ErrCode)
                If ErrCode = 0 Then
                    For i = 1 To TotalNumDataItem
                        Call READMOD.GetIntegerData(VariableData, Start, CType(Separators, GlobalMod.sepTypeEnum), VariableDataItemI, ErrCode)
                        ' A parse failure ends this list but keeps the ids already added, and
                        ' reading goes on to GoalsApplied.
                        If ErrCode <> 0 Then
                            Exit For
                        Else
                            If VariableDataItemI > 0 Then
                                LocalGSCVariables.AddElement(VariableDataItemI, -1)
                            End If
                        End If
                    Next i
                End If
            End If
        End If

        'Re-populate the GSC Goals settings.
        VariableName = "GoalsApplied"
        Call READMOD.GetInputLine(VariableName, DataCount, VariableData, ErrLocation)

        ' Flag error return if necessary
        If DataCount = 0 And ErrReturn Then
            Exit Sub
        Else
            If DataCount > 0 Then
                Start = 1
                ' Same layout as VariablesApplied: a count, then the ids. Ids of 0 or less are
                ' skipped.
                Call READMOD.GetIntegerData(VariableData, Start, CType(Separators, GlobalMod.sepTypeEnum), TotalNumDataItem, ErrCode)
                If ErrCode = 0 Then
                    For i = 1 To TotalNumDataItem
                        Call READMOD.GetIntegerData(VariableData, Start, CType(Separators, GlobalMod.sepTypeEnum), VariableDataItemI, ErrCode)
                        If ErrCode <> 0 Then
                            Exit For
                        Else
                            If VariableDataItemI > 0 Then
                                LocalGSCGoals.AddElement(VariableDataItemI, -1)
                            End If
                        End If
                    Next i
                End If
            End If
        End If

        ' This is the end of the record
        If Not ErrReturn Then
            ErrLocation = ""
        End If

    End Sub

End Class
