Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Module COMPDATA

	'Note: The variable NumberOfComponentTypes is also declared in the form FRMgrid.frm, so changes here should also be reflected there.*********
	'This one variable is declared here instead of in globals becauase it is so large!!!!!!!!!!!!!!!!!

    Partial Public Structure SystemProperties
        Dim Density As Single
        Dim DensityUnits As String
        Dim Viscosity As Single
        Dim ViscosityUnits As String
        Dim BulkModulus As Single
        Dim BulkModulusUnits As String
        Dim Temperature As Single
        Dim TemperatureUnits As String
        Dim Pressure As Single
        Dim PressureUnits As String
        Dim PAmbientPSIA As Single
        Dim AmbientPressure As Single
        Dim AmbientPressureUnits As String
        Dim VaporPressure As Single 'used to be Single - why for large viscosities?
        Dim VaporPressureUnits As String
        Dim Gravity As Single 'used to default to -32.17394 - how did this ever work???
        Dim VariableProperties As Integer
        Dim ConstantDensity As Integer
        Dim HeatXferAvailable As Integer
        Dim SlurryType As slrSlurryTypeEnum
        Dim SlurryCalcMethod As slurrycalcEnum
        Dim ReTransLam As Single
        Dim ReTransTurb As Single

        Dim FractionUnitsType As Integer
        Dim InterpolationAccuracy As Integer
        Dim DatabaseSource As Integer

        Dim NumberOfProjectFluids As Integer
        Dim ProjectFluid() As CFluid

        Dim AmbientPressureVariation As AmbientPressureVariationEnum
        Dim AmbientPressureTable As CRawDataSet
        Dim AmbientPressSubZeroDensity As Single

        Dim AmbientPressSubZeroDensityUnits As String
        Dim AmbientPressSubZeroDenity_Lbm_p_ft3 As Single


        'Gas Laws
        Dim StateModel As StateModelEnum
        Dim EnthalpyModel As EnthalpyModelEnum

        Dim GammaAccuracy As Integer
        Dim SonicSpeedAccuracy As Integer

        Dim GammaSource As Integer
        Dim GammaUser As Single
        Dim CompressibilityFactorUser As Single
        Dim AccelerationSource As Integer '0 for unknown, 1 for user, position on form in Gas Laws section

        'Other gas law values not available through the form yet
        Dim STPTemperature As Single 'is a single because we look at the specific sytem temperature for STP and add this to that... calculations done in DP_FlowMod.vb
        Dim STPTemperatureUnits As String
        Dim STPPressure As Single
        Dim STPPressureUnits As String

        'Viscosity tab new values (are stored in Cpipe/Jfitt/Jatu objects)
        Dim ViscosityData As CViscosityModel

        Dim SyBinghamSolver As Single 'only appears if this is the slurry type - slrBingham
        Dim RcBinghamSolver As Single
        Dim KPowerLawSolver As Single 'only appears if slurry type is slrPowerLaw
        Dim nPowerLawSolver As Single

        'NonNewtonianCorrection
        Dim KCorrectForNonnewtonian As Integer
        Dim KCorrectForNonnewtonianMethod As kcorrectTypeEnum
        Dim KCorrectForNonnewtonianJctsUsed As Integer ' Option 1, 2, or 3
        ' In both options 1 and 2, neither Area Change nor Orifice will use
        ' correction factor in J. Option 3 has different options using
        ' A, Do and beta. Area change considered to be either Duf1 or Duf3,
        ' and orifice is either miter or venturi.
        Dim UseATKFInTurbulent As Boolean
        Dim ATKFMethod As ATKFMethodEnum

        Dim AltLossFactorMethod As alternateLossMethodEnum

        'This info is now normally supplied by the embedded VB calling application
        '(like Excel) or via UC calls
        Dim ChempakPhase As Integer 'NOT fully implemented!!!!!!!

        Dim VariableGExists As Integer 'tells whether G data are present or not
        Dim VariableGTable As CRawDataSet ' a CRawDatSet object or null

		Dim StartIndex As Integer 'lets COMDLL know where to start in the code with load


        Friend Function GetSysPropParamDictionary() As Dictionary(Of Integer, String)
            Dim NewParamDictionary As New Dictionary(Of Integer, String)
            If EXE_Mode Then On Error GoTo ErrorHandler

            With NewParamDictionary
                .Add(ParamSysPropEnum.sysprop_fluidname, "Fluid Name")
                .Add(ParamSysPropEnum.sysprop_fluidaccuracy, "Fluid Accuracy")
                .Add(ParamSysPropEnum.sysprop_environprops, "Environmental Properties")
                .Add(ParamSysPropEnum.sysprop_transre, "Transition Reynolds Numbers")
            End With

            Return NewParamDictionary
ErrorHandler:

        End Function
    End Structure

    Friend Sub DestroyAllJctObjs()
        'These objects take up a lot of memory and need to be cleared when loading a new model.
        Dim Ctr As Integer
        Dim TempNumber As Integer

        If JctObj Is Nothing Then Exit Sub

        '**********************************************
        'Destroy all GoObjs
        Try
            For Ctr = 1 To MaxJctIndex
                If JctObj(Ctr).GoJunction Is Nothing Then GoTo Skipit 'this shouldn't happen ???
                If JctObj(Ctr).GoJunction.Document Is Nothing Then GoTo Skipit 'happens in the debugger
                JctObj(Ctr).GoJunction.Document.Remove(JctObj(Ctr).GoJunction.AFTLabel)
                JctObj(Ctr).GoJunction.Document.Remove(JctObj(Ctr).GoJunction)
                JctObj(Ctr).GoJunction.Image.Image.Dispose()
Skipit:
            Next
        Catch ex As Exception

        End Try

        '**********************************************
        'delete all rows in the Jct component
        For TempNumber = 1 To 29
            Select Case TempNumber
                Case ComponentTypeEnum.node_AreaChange
                    For Ctr = NumberOfComponentTypes(TempNumber) To 1 Step -1
                        JctAreaChange(Ctr) = Nothing
                    Next
                    JctBranch = Nothing
                Case ComponentTypeEnum.node_Branch
                    For Ctr = NumberOfComponentTypes(TempNumber) To 1 Step -1
                        JctBranch(Ctr) = Nothing
                    Next
                    JctBranch = Nothing
                Case ComponentTypeEnum.node_CheckValve
                    For Ctr = NumberOfComponentTypes(TempNumber) To 1 Step -1
                        JctCheckValve(Ctr) = Nothing
                    Next
                    JctCheckValve = Nothing
                Case ComponentTypeEnum.node_ControlValve
                    For Ctr = NumberOfComponentTypes(TempNumber) To 1 Step -1
                        JctControlValve(Ctr) = Nothing
                    Next
                    JctControlValve = Nothing
                Case ComponentTypeEnum.node_DeadEnd
                    For Ctr = NumberOfComponentTypes(TempNumber) To 1 Step -1
                        JctDeadEnd(Ctr) = Nothing
                    Next
                    JctDeadEnd = Nothing
                Case ComponentTypeEnum.node_Elbow
                    For Ctr = NumberOfComponentTypes(TempNumber) To 1 Step -1
                        JctElbow(Ctr) = Nothing
                    Next
                    JctElbow = Nothing
                Case ComponentTypeEnum.node_FlowKnown
                    For Ctr = NumberOfComponentTypes(TempNumber) To 1 Step -1
                        JctFlowKnown(Ctr) = Nothing
                    Next
                    JctFlowKnown = Nothing
                Case ComponentTypeEnum.node_HyGenComp
                    For Ctr = NumberOfComponentTypes(TempNumber) To 1 Step -1
                        JctGenComp(Ctr) = Nothing
                    Next
                    JctGenComp = Nothing
                Case ComponentTypeEnum.node_HeatExch
                    For Ctr = NumberOfComponentTypes(TempNumber) To 1 Step -1
                        JctHeatExch(Ctr) = Nothing
                    Next
                    JctHeatExch = Nothing
                Case ComponentTypeEnum.node_Orifice
                    For Ctr = NumberOfComponentTypes(TempNumber) To 1 Step -1
                        JctOrifice(Ctr) = Nothing
                    Next
                    JctOrifice = Nothing
                Case ComponentTypeEnum.node_PressureKnown
                    For Ctr = NumberOfComponentTypes(TempNumber) To 1 Step -1
                        JctPressureKnown(Ctr) = Nothing
                    Next
                    JctPressureKnown = Nothing
                Case ComponentTypeEnum.node_Pump
                    For Ctr = NumberOfComponentTypes(TempNumber) To 1 Step -1
                        JctPump(Ctr).JPump.ClearConfigs()
                        JctPump(Ctr) = Nothing
                    Next
                    JctPump = Nothing
                Case ComponentTypeEnum.node_ReliefValve
                    For Ctr = NumberOfComponentTypes(TempNumber) To 1 Step -1
                        JctReliefValve(Ctr) = Nothing
                    Next
                    JctReliefValve = Nothing
                Case ComponentTypeEnum.node_Screen
                    For Ctr = NumberOfComponentTypes(TempNumber) To 1 Step -1
                        JctScreen(Ctr) = Nothing
                    Next
                    JctScreen = Nothing
                Case ComponentTypeEnum.node_Spray
                    For Ctr = NumberOfComponentTypes(TempNumber) To 1 Step -1
                        JctSpray(Ctr) = Nothing
                    Next
                    JctSpray = Nothing
                Case ComponentTypeEnum.node_Tank
                    For Ctr = NumberOfComponentTypes(TempNumber) To 1 Step -1
                        JctTank(Ctr) = Nothing
                    Next
                    JctTank = Nothing
                Case ComponentTypeEnum.node_TeeWye
                    For Ctr = NumberOfComponentTypes(TempNumber) To 1 Step -1
                        JctTeeWye(Ctr) = Nothing
                    Next
                    JctTeeWye = Nothing
                Case ComponentTypeEnum.node_ThreeWayValve
                    For Ctr = NumberOfComponentTypes(TempNumber) To 1 Step -1
                        JctThreeWayValve(Ctr) = Nothing
                    Next
                    JctThreeWayValve = Nothing
                Case ComponentTypeEnum.node_Valve
                    For Ctr = NumberOfComponentTypes(TempNumber) To 1 Step -1
                        JctValve(Ctr) = Nothing
                    Next
                    JctValve = Nothing
                Case ComponentTypeEnum.node_Venturi
                    For Ctr = NumberOfComponentTypes(TempNumber) To 1 Step -1
                        JctVenturi(Ctr) = Nothing
                    Next
                    JctVenturi = Nothing
            End Select
            NumberOfComponentTypes(TempNumber) = 0
        Next TempNumber

        '**********************************************
        'Delete all rows in JctObj
        For Ctr = MaxJctIndex To 1 Step -1
            JctObj(Ctr) = Nothing
        Next
        ReDim JctObj(1)
        MaxJctIndex = 0

    End Sub

    Friend Sub SetRawData(ByRef TempRawDataObj As CRawDataSet, ByRef OverwriteOption As Integer)
        'Can just overwrite or saves it as a new one depending on the value of OverwriteOption
        Dim TempString As String
        Dim Pos As Integer
        Dim W As Integer
        Dim Overwrite As Boolean
        Dim NewReference As Boolean
        Dim NewDataString As String
        Dim Answer As DialogResult

        If EXE_Mode Then On Error GoTo ErrorHandler

        'set the default values
        NewReference = False
        Overwrite = False

        Select Case OverwriteOption
            Case 1 ' user wants
                Overwrite = True
            Case 2  'user doesn't want to pursue this raw data
                Overwrite = False
            Case 3 'see if this object is referenced only in the current scenario or ancestor (not children)
                If ScenarioMgr.CurrentNumber = 1 Then
                    Overwrite = False
                Else
                    Overwrite = False 'don't want to affect scenario 1
                    With RawDataManager
                        W = TempRawDataObj.TempObjIndex ' get the index for the existing object with this name
                        With .DataSet(W)
                            For Pos = 1 To .NumRefObjects
                                'only check those scenarios that are not current, any other match triggers IsScenarioAncestor
                                If .RefObjectScenarioNum(Pos) <> ScenarioMgr.CurrentNumber Then
                                    If Not ScenarioMgr.IsScenarioADescendantOf(ScenarioMgr.Scenario(.RefObjectScenarioNum(Pos)).FullPath, ScenarioMgr.CurrentPathName) Then
                                        'this object can't be found in the current or ancestors, save data in this scenario only
                                        Overwrite = True
                                        Exit For
                                    End If
                                End If
                            Next Pos
                        End With 'DataSet
                    End With 'RawDataManager
                End If
            Case Else 'do nothing
                Exit Sub
        End Select

        If Overwrite Then
            'can only overwrite raw data in the current scenario, otherwise create a new one
            'must create a new reference name
            TempString = RawDataManager.GetNextRawDataRef()
            Pos = RawDataManager.CreateRawDataSet(TempString)
            'pass in the new reference name - didn't build the DataSetdata in temp file so have to pass
            'this in separately
            With TempRawDataObj
                .RefKey = TempString
                NewDataString = .BuildDataSetData(True)
            End With
            W = 1
            RawDataManager.DataSet(Pos).ParseDataSetData(NewDataString, W, True)
        Else
            NewDataString = TempRawDataObj.BuildDataSetData(True)
            'the new one was not created in the tempfile so don't look in the file to tie
            'everything together, just assume the new raw data string is correct
            'this clears the number of references to 1 until confirmed in the import function
            'which is in the components
            RawDataManager.DataSet(TempRawDataObj.TempObjIndex).ClearAllXYData()
            W = 1
            RawDataManager.DataSet(TempRawDataObj.TempObjIndex).ParseDataSetData(NewDataString, W, True)
        End If

        Exit Sub
ErrorHandler:
        If Err.Number = 9 Then
            With RawDataManager
                MsgBox(.ObjectErrorString(.DataSet(TempRawDataObj.TempObjIndex)), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)
                RawDataManager.ClearAllObjects()
                ScenarioMgr.ActiveScenario.EmptyScenarioFile = True
                Answer = WriteInitialScenarioDataToFile
                End
            End With
        End If
    End Sub

    Friend Sub CheckRawData(ByRef TempRawDataObj As CRawDataSet, ByRef MessageString As String, ByRef OverwriteOption As Integer, ByRef ObjTag As Integer)
        'checks the raw data string against the one in the database
        'If there is no match then the user is asked whether to overwrite or save as a
        'new data set. OutfilePath is passed in so it can be adjusted for the new file during
        'the file load process in Workspace

        Dim Answer As DialogResult
        Dim GeneralOptionsForm1 As GeneralOptionsForm
        Dim Temp As String
        Dim TempRefference As Boolean ' to be sure we are updating the database with a reference from this npd file and not something fraudulent
        If EXE_Mode Then On Error GoTo ErrorHandler
        OverwriteOption = OptChoicesEnum.optnotspecified
        If TempRawDataObj.TempObjIndex = 0 Then
            'new raw data, if there are data then ask what to do
            If TempRawDataObj.NumDataPoints > 0 Then
                OverwriteOption = OptChoicesEnum.optcreatedataset
            Else
                'no data, do nothing
            End If
        ElseIf RawDataManager.DataSet(TempRawDataObj.TempObjIndex).HasDataChanged(TempRawDataObj) Then
            'data string has changed
            TempRefference = True
            If EmptyString(TempRawDataObj.RefKey) = False And ObjTag > 0 Then
                TempRefference = RawDataManager.IsObjectReferenced(TempRawDataObj.RefKey, ObjTag)
            End If
            With RawDataManager.DataSet(TempRawDataObj.TempObjIndex)
                If .NumRefObjects = 1 And TempRefference Then
                    'one object uses it so it should be the only one to change, do without asking
                    OverwriteOption = OptChoicesEnum.optoverwritedataset
                ElseIf .NumRefObjects = 0 And TempRefference Then
                    'new components wouldn't have any references
                    OverwriteOption = OptChoicesEnum.optoverwritedataset
                ElseIf .NumRefObjsFromScenario(ScenarioMgr.CurrentNumber) = 1 And TempRefference Then
                    'only one object in this scenario using this data set, change it.
                    OverwriteOption = OptChoicesEnum.optcreatedataset
                    'This must be the first time data were added to this component
                    'because otherwise you would be creating a new data set with each keystroke change.
                ElseIf ObjTag = 0 Then
                    'this is a user value change that hasn't made it to the objects yet
                    OverwriteOption = OptChoicesEnum.optcreatedataset
                Else 'need to ask what the user should do!
                    GeneralOptionsForm1 = New GeneralOptionsForm
                    With GeneralOptionsForm1
                        .Text = "Raw Data Change Options"
                        Temp = "More than one object is using this " & MessageString & "."
                        If ScenarioMgr.NumScenarios > 1 Then
                            Temp = Temp & " Any changes made will affect the current scenario and any children but not ancestors."
                        End If
                        .LBL_GeneralOptions.Text = Temp
                        .NumOptions = 3
                        .OPT_GeneralOptions_Option1.Text = "Update This One Only"
                        .OPT_GeneralOptions_Option2.Text = "Update Each One Using This New Data"
                        .OPT_GeneralOptions_Option3.Text = "Don't Update Anything, Return To The Properties Window"
                        .OPT_GeneralOptions_Option1.Checked = True
                        .ArrangeForm(False)
                        Answer = GeneralOptionsForm1.ShowDialog()
                        If Answer <> System.Windows.Forms.DialogResult.OK Or .OptChosen = 2 Then
                            OverwriteOption = -1
                            Exit Sub
                        End If
                        If .OptChosen = 0 Then
                            'update all using this old data set
                            OverwriteOption = OptChoicesEnum.optoverwritedataset
                        ElseIf .OptChosen = 1 Then
                            'create a new raw data set and put it in the current scenario only
                            OverwriteOption = OptChoicesEnum.optsaveasdataset
                        End If
                    End With
                End If
            End With
        ElseIf RawDataManager.DataSet(TempRawDataObj.TempObjIndex).NumRefObjects = 0 Then
            'don't do anything
        End If

        Exit Sub
ErrorHandler:
    End Sub

    Friend Sub SetRawDataReferences(ByRef JctIndex As Integer)
        'sets the link between the raw data objects and the junction components
        'junction scope being all or just one (JctIndex)
        Dim TempIndex As Integer
        Dim PumpConfigIndex As Integer
        Dim TempRefIndex As Integer
        Dim FirstLoop As Integer
        Dim LastLoop As Integer
        Dim Loop1 As Integer
        Dim LocalReference As Boolean

        If EXE_Mode Then On Error Resume Next

        If JctIndex = 0 Then
            'clear out all objects in this scenario
            FirstLoop = 1
            LastLoop = MaxJctIndex
            RawDataManager.ClearAllReferences(ScenarioMgr.CurrentNumber)
        Else
            FirstLoop = JctIndex
            LastLoop = JctIndex
        End If

        For Loop1 = FirstLoop To LastLoop
            LocalReference = False
            If JctObj(Loop1).RawDataFileName <> "None" Then
                LocalReference = True
                With JctObj(Loop1)
                    TempRefIndex = RawDataManager.AddRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber)
                    If TempRefIndex = 0 Then LocalReference = False
                End With
            End If

            If JctObj(Loop1).JctType = ComponentTypeEnum.node_Pump Then
                With JctObj(Loop1).JPump

                    For PumpConfigIndex = 1 To .NumConfigs
                        With .PumpConfig(PumpConfigIndex)
                            If .RawDataFileName <> "None" Then
                                TempRefIndex = RawDataManager.AddRawDataReference(.RawDataFileName, JctObj(Loop1).Number, ScenarioMgr.CurrentNumber)
                                If TempRefIndex = 0 Then
                                    LocalReference = False
                                End If
                            End If
                        End With 'PumpConfig(PumpConfigIndex)
                    Next PumpConfigIndex
                End With 'JPump
            End If
            If JctObj(Loop1).JctType = ComponentTypeEnum.node_HeatExch Then
                'You can have a constant heat value with this type
                With JctObj(Loop1)
                    TempRefIndex = RawDataManager.AddRawDataReference(.JHeatExch.HeatRateRawDataFileName, .Number, ScenarioMgr.CurrentNumber)
                    If TempRefIndex = 0 Then LocalReference = False
                End With 'JHeatExch
            End If
        Next Loop1

    End Sub

    Friend Function AreAllObjDefined() As Boolean
        Dim Loop1 As Integer
        If EXE_Mode Then On Error Resume Next

        AreAllObjDefined = True 'basic judgement is yes

        If (MaxPipeIndex < 1) Or (MaxJctIndex < 2) Then
            AreAllObjDefined = False
            Exit Function
        End If

        For Loop1 = 1 To MaxPipeIndex
            If PipeObj(Loop1).Defined = False Then
                AreAllObjDefined = False
                Exit Function
            End If
        Next

        For Loop1 = 1 To MaxJctIndex
            If JctObj(Loop1).Defined = False Then
                AreAllObjDefined = False
                Exit Function
            End If
        Next

    End Function

    Friend Sub LoadModuleStartDefaults()
        GSCTotkenState = copyproStateEnum.copyproStateUnknown
        XTSTotkenState = copyproStateEnum.copyproStateNotValid
        SSLTotkenState = copyproStateEnum.copyproStateNotValid
        APSTotkenState = copyproStateEnum.copyproStateUnknown
        ANSTotkenState = copyproStateEnum.copyproStateUnknown

    End Sub


    '********************************************************************************
    Public Sub Initialize()
        'The constant used to set up all global variables in this module.
        OutputData.Initialize()
        ParameterData.Initialize()
        WorkspacePref.Initialize()
        AddLossDefs.Initialize()
    End Sub

    '*******************************************************************************************
    Friend Function Clear_EquivLength_From_Scenario()
        Dim TempDefined As Integer
        Dim RowIndex As Integer
        Dim PipeIndex As Integer
        Dim TypeIndex As Integer

        For RowIndex = 1 To MaxJctIndex
            With JctObj(RowIndex)
                If .JctType = ComponentTypeEnum.node_Valve Then
                    If .JValve.ValveSource = valveSourceEnum.valveSourceEquivLength Then
                        .JValve.ValveSource = valveSourceEnum.valveSourceUser
                        .JValve.LossValueUser = -1
                        TempDefined = .IsJctDefined(False, True)
                    End If
                ElseIf .JctType = ComponentTypeEnum.node_Elbow Then
                    If .JElbow.ElbowType = elbowTypeEnum.elbowTypeEquivLength Then
                        .JElbow.ElbowType = elbowTypeEnum.elbowTypeR_D
                        .JElbow.LossValueUser = -1
                        TempDefined = .IsJctDefined(False, True)
                    End If
                End If
            End With 'JctObj(RowIndex)
        Next RowIndex

        For PipeIndex = 1 To MaxPipeIndex
            With PipeObj(PipeIndex)
                .PipeTotalEquivLengthFeet = 0
                .NumberOfEquivLengthTypes = 0
                For TypeIndex = 0 To 7
                    .PipeEquivLengthTableQuantities(TypeIndex) = 0
                Next
            End With 'PipeObj(PipeIndex)
        Next
        Exit Function
    End Function

    Friend Function Clear_Darby3K_From_Scenario()
        Dim TempDefined As Integer
        Dim RowIndex As Integer
        Dim PipeIndex As Integer
        Dim LocalAddLossIndex As Integer

        For RowIndex = 1 To MaxJctIndex
            With JctObj(RowIndex)
                If .JctType = ComponentTypeEnum.node_Valve Then
                    If .JValve.ValveSource = valveSourceEnum.valveSourceDarby3K Then
                        .JValve.ValveSource = valveSourceEnum.valveSourceUser
                        .JValve.LossValueUser = -1
                        TempDefined = .IsJctDefined(False, True)
                    End If
                ElseIf .JctType = ComponentTypeEnum.node_Elbow Then
                    'change from Miter or Welded to R/D, then do defined check
                    If .JElbow.ElbowType = elbowTypeEnum.elbowTypeDarby3K Then
                        .JElbow.ElbowType = elbowTypeEnum.elbowTypeR_D
                        .JElbow.LossValueUser = -1
                        TempDefined = .IsJctDefined(False, True)
                    End If
                End If
            End With 'JctObj(RowIndex)
        Next RowIndex

        For PipeIndex = 1 To MaxPipeIndex
            With PipeObj(PipeIndex)
                For LocalAddLossIndex = 1 To .AddLossObj.NumAddLosses
                    RowIndex = .AddLossObj.LossIndex(LocalAddLossIndex)
                    If RowIndex > 0 Then
                        'add loss index is valid so check Darby3K
                        If AddLossMgr.AddLossItem(RowIndex).Source = CAddLoss.addlossSourceEnum.addlossSourceDarby3K Then
                            'this Darby 3K add loss needs to be removed because Darby3K is no longer
                            'selectable... may not want to completely remove this code (just make hidden)
                            'in case we change our mind
                            .AddLossObj.RemoveLoss(LocalAddLossIndex)
                            .PipeLossString = .AddLossObj.BuildLossString
                        End If
                    End If
                Next LocalAddLossIndex
            End With 'PipeObj(PipeIndex)
        Next
        Exit Function
    End Function

    Friend Function Clear_Traditional_1K_From_Scenario()
        Dim RowIndex As Integer
        Dim PipeIndex As Integer
        For RowIndex = 1 To MaxJctIndex
            With JctObj(RowIndex)
                If .JctType = ComponentTypeEnum.node_Valve Then
                ElseIf .JctType = ComponentTypeEnum.node_Elbow Then
                End If
            End With
        Next RowIndex
        For PipeIndex = 1 To MaxPipeIndex
            With PipeObj(PipeIndex)
                .Losses = 0
                .PipeLossString = ""
                .AddLossObj.ClearAllAddLosses()
            End With
        Next PipeIndex
        Exit Function
    End Function

#Region "NEW GU? changes"
    Friend Sub SetGuideColorDefaults(ByRef LocalGuideSettings As GuideSettingsStruct)

        With LocalGuideSettings
            .DirectionBubbleBackColor = Color.FromArgb(0, 102, 67)
            .DirectionBubbleTextColor = Color.White
            .DirectionBubbleArrowColor = Color.FromArgb(255, 246, 0)

            .GuideFirstLevelTileBackColor = Color.FromArgb(222, 235, 247)
            .GuideSecondLevelTileBackColor = System.Drawing.SystemColors.Info
            .GuideThridLevelTileBackColor = System.Drawing.SystemColors.GradientInactiveCaption
        End With

    End Sub
#End Region

    Friend Sub ChangeMaxAllowedDataPoints(ByRef grd As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ThisForm As System.Windows.Forms.Form)
        Dim TempName As NameForm
        Dim Col As Integer
        Dim NewMax As Integer
        Dim OldMax As Integer
        Dim NewRows As Integer
        Dim Temp As String

        TempName = New NameForm

        With TempName
            If GeneralPref.MaxDataPointsInTables >= 50 Then
                .TXT_Name.Text = GeneralPref.MaxDataPointsInTables.ToString
            Else
                .TXT_Name.Text = "100"
            End If
            .Text = "Change Maximum Allowed Data Points"
            .LBL_Header.Text = "Maximum Data Points (current = " & GeneralPref.MaxDataPointsInTables.ToString & "):"
            .OnlyNumericData = True
            .OnlyPositiveNoneZero = True
        End With

        TempName.ShowDialog(ThisForm)

        If TempName.DialogResult = System.Windows.Forms.DialogResult.OK Then
            If Not String.IsNullOrEmpty(TempName.TXT_Name.Text) Then
                NewMax = CInteger(TempName.TXT_Name.Text, False)
                If NewMax > GeneralPref.MaxDataPointsInTables Then
                    OldMax = grd.Rows - GeneralPref.MaxDataPointsInTables
                    NewRows = grd.Rows - OldMax
                    ResetMaxGridRowsOnDataLoad(grd, NewMax, OldMax, False)
                    For Col = 1 To grd.Cols - 1
                        If CType(grd.Cell(CellPropertySettings.flexcpBackColor, NewRows, Col), Color) = OptionalColor Then
                            grd.Cell(CellPropertySettings.flexcpBackColor, OldMax, Col, grd.Rows - 1, Col) = OptionalColor
                        End If 'grd.Cell(flexcpBackColor, NewRows, Col) = OptionalColor Then
                    Next 'Col
                    GeneralPref.MaxDataPointsInTables = NewMax
                    'write to ini
                    Col = WritePrivateProfileString("General Preferences", "MaxDataPointsInTables", CStr(NewMax), INI_FileName)

                ElseIf NewMax < GeneralPref.MaxDataPointsInTables Then ' the new value is less than the old one which can't be used at this time
                    Temp = "The number of allowed data points cannot be reduced at this point. Please select User Options on the Tools menu and then select Other under the General category."
                    ShowMessage(Temp, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
        End If

    End Sub

    Friend Function GetMatDBSourceType(LocalMSTSourceDBIndex As Integer) As CDatabaseObject.dbsourcetypeEnum

        If LocalMSTSourceDBIndex > 0 And LocalMSTSourceDBIndex <= NumDatabases Then
            GetMatDBSourceType = DatabaseObj(LocalMSTSourceDBIndex).DBSourceType
        Else
            GetMatDBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
        End If

    End Function

    ''' <summary>
    ''' Raw data error path, just before the program ends: the raw data sets are cleared and the
    ''' scenario marked empty, so what remains of the model can still be written to a file. Offers
    ''' the save dialog (not in the Viewer, which cannot save) and returns the user's answer.
    ''' </summary>
    Friend Function WriteInitialScenarioDataToFile() As DialogResult
        Dim Cancel_Op As Boolean
        If ViewerVersion Then Return DialogResult.No
        WriteInitialScenarioDataToFile = ShowMessage("Save the model without its raw data sets before closing?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If WriteInitialScenarioDataToFile = DialogResult.Yes Then SaveProjectDialog(Cancel_Op)
    End Function

End Module
