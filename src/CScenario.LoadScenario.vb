' Loads a saved scenario by copying its stored settings into the application's shared state: form
' flags, fluid and system data, output and visual report control, optimization, cost, GSC and
' Excel export selections. When DoObjcts is true it also rebuilds the junctions and pipes on the
' workspace diagram. Each parent object is merged with this scenario's own record if one exists,
' and that record is marked in a checklist. Unmarked scenario-only records are then created.
' User-facing checks that can cancel loading follow, and the function ends by resetting diagram
' and undo state. The other members copy the parent's database connections into the scenario and
' fill list boxes with the scenario tree.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports Microsoft.VisualBasic
Imports Northwoods.Go
Imports DevExpress.XtraBars.Docking2010

Partial Friend Class CScenario
    ''' <summary>
    ''' Display name, shown by LoadScenarioIntoList whenever FillStyle is not 0.
    ''' </summary>
    Friend Name As String

    ''' <summary>
    ''' Zero-based serialized junction records for this scenario; a record starting with "DELETED"
    ''' marks a parent junction removed in this scenario.
    ''' </summary>
    Private mvarScenarioJctDataList As New List(Of String)
    ''' <summary>
    ''' Zero-based serialized pipe records, using the same "DELETED" convention as the junction
    ''' list.
    ''' </summary>
    Private mvarScenarioPipeDataList As New List(Of String)


    'this is used to carry parent db objects to scenario level
    'when the user selects no local connections to databases
    'and exports the ayo file

    'these can be local or parent
    'but in either case they are DB objects this scenario
    'is connected to

    Friend Function LoadScenario(Optional ByRef DoObjcts As Boolean = True) As String
        ' LoadScenario returns "" on success. On failure it returns ErrStr, the label of the last
        ' stage reached, when a junction cannot be created or a check reports cancellation. With
        ' DoObjcts False, junctions, pipes and the database checks are skipped, but every setting
        ' copy and the closing diagram steps still run.
        Dim NumChildren As Integer
        Dim ErrStr As String
        Dim ScenarioIndex As Integer
        Dim TStr As String
        Dim ErrNum As Integer

        Dim NewJctIndex As Integer
        Dim IDChecklist As List(Of Integer)
        Dim IDChecklist2 As List(Of Integer)
        Dim ParentNum As Integer

        Dim ParentJctNum As Integer
        Dim ParentPipeNum As Integer
        Dim Jctstr As String
        Dim PipeName As String

        ScenarioIndex = ScenarioMgr.GetScenarioIndex(FullPath)

        'SLURRY MODULES ACCESS
        'this must be set here before scenario load or it won't be initialized to scenario values yet
        FORMMDI.SlurryModulesAccess = ScenarioSSLModel
        FORMMDI.APS_ANS_SizingMode = ScenarioSizingAccess

        FORMMDI.displayStatus("Loading Scenario -- Setting Up Parent Information")
        Call BuildScenarioUDTs(True)

        FORMMDI.displayStatus("Loading Scenario -- Setting Up Database Connections")
        ' Called here with False; SetDBConnectsSameAsParent calls the same routine with True after
        ' copying the parent's connections.
        SetUpDBConnections(False)

        FORMMDI.displayStatus("Loading Scenario -- Setting Solution Control")
        ErrStr = "Setting Solution Control"

        FORMMDI.AnalysisType = ScenarioAnalysisType
        FORMMDI.gscAccess = ScenarioGscAccess

        FORMMDI.costcalcMode = ScenarioCostCalcMode

        ' Copies the nine checklist flags, indices 0 through 8, into the FORMMDI default indexer.
        For NumChildren = 0 To 8
            'based on fall 07 additions and changes
            FORMMDI(NumChildren) = ScenarioChecklist(NumChildren)
        Next NumChildren

        ' An empty or missing picture path is stored as "" so the workspace shows no background
        ' picture.
        If EmptyString(ScenarioBackgroundPicturePath) = False Then
            FORMWorkspace.BackgroundPicturePath = ScenarioBackgroundPicturePath
        Else
            FORMWorkspace.BackgroundPicturePath = ""
        End If

        SolutionData = mvarScenarioSolutionCtrl
        OutputFileName = mvarScenarioOutputFileName


        'Load in Transient Control Information -- must be first
        FORMMDI.displayStatus("Loading Scenario -- Setting Transient Control Data")
        ErrStr = "Setting Transient Control Data"
        Dim i As Integer
        TransientControl = ScenarioTransientControlData

        'Load in fluid data -- must be first
        FORMMDI.displayStatus("Loading Scenario -- Setting Fluid Data")
        ErrStr = "Setting Transient Control Data"
        SystemData.CopyMeFrom(ScenarioSysProps)

        If SystemData.ViscosityData.ViscosityModel = VISCOUS.viscosityModelTypeEnum._viscosityModelTypeConstant And SystemData.KCorrectForNonnewtonianMethod = kcorrectTypeEnum.kcorrectPipeFriction Then
            'if NON NEWT and VISCOSITY MODEL was UNIFORM KINEMATIC VISCOSITY and PIPE FRICTION method then set KFRICTMETHOD to ATKF
            SystemData.KCorrectForNonnewtonianMethod = kcorrectTypeEnum.kcorrectATKF
            ' The four PutBit calls that follow act on KCorrectForNonnewtonian. In each call one
            ' position argument is 1 and the other steps from 1 to 4. They run only when the
            ' method has just been switched to ATKF.
            Dim BitStart As Integer = 1
            Dim Bitend As Integer = 1
            PutBit(Bitend, BitStart, SystemData.KCorrectForNonnewtonian)
            BitStart = 1
            Bitend = 2
            PutBit(BitStart, Bitend, SystemData.KCorrectForNonnewtonian)
            BitStart = 1
            Bitend = 3
            PutBit(BitStart, Bitend, SystemData.KCorrectForNonnewtonian)
            BitStart = 1
            Bitend = 4
            PutBit(BitStart, Bitend, SystemData.KCorrectForNonnewtonian)
        End If

        ' FORMMDI(2) is written once per fluid until a fluid is found undefined, which leaves it
        ' False. With no project fluids, it keeps the checklist value copied above.
        For i = 1 To SystemData.NumberOfProjectFluids
            'if any fluids are undefined because either the CP db is missing or the
            'database table entry is missing then don't enable database fluids
            Select Case SystemData.ProjectFluid(i).FluidType
                ' A database fluid whose IR is in FluidIRsNotFound disables database fluids. Exit
                ' For stops later fluids from setting FORMMDI(2) back to True.
                Case fluidTypeEnum.fldDBINCOMPRESSIBLE_CP, fluidTypeEnum.fldDBCOMPRESSIBLE_CP
                    If RefProp.FluidIRsNotFound.Contains(SystemData.ProjectFluid(i).CPFluid_IR) Then
                        FORMMDI(2) = False
                        Exit For
                    Else
                        FORMMDI(2) = FLUID.IsFluidAllDefined
                    End If

                Case Else
                    FORMMDI(2) = FLUID.IsFluidAllDefined
            End Select


        Next
        ' Runs after the fluid flag is settled, whatever the outcome of the loop above.
        Call SetGroupApplyForFluidGroups()

        FORMMDI.displayStatus("Loading Scenario -- Setting Output Control")
        ErrStr = "Setting Output Control"

        OutputData.CopyMeFrom(ScenarioOutputData)
        ' Set after CopyMeFrom so the copied value cannot leave the child-output check turned off.
        OutputData.NeedToCheckChildOutput = True

        Call OUTPUT.UpdateOutputParamsForANS()
        OUTPUT.SetPipeInternalOutputs()

        ' JctDeltas is 1-based and index 0 is unused. With zero deltas the array is still
        ' allocated with upper bound 5, but the copy loop below does not run.
        NumJctDeltas = NumScenarioJctDeltas
        If NumJctDeltas > 0 Then
            ReDim JctDeltas(NumJctDeltas)
        Else
            ReDim JctDeltas(5)
        End If

        For i = 1 To NumJctDeltas
            With JctDeltas(i)
                JctDeltas(i) = ScenarioJctDeltas(i)
            End With
        Next i

        FORMMDI.displayStatus("Loading Scenario -- Setting Visual Report Control")
        ErrStr = "Setting Output Control"
        VisualOutput.CopyMeFrom(ScenarioVRData)

        ' This branch only changes the status text and ErrStr; the optimization and cost copies
        ' below run in both cases.
        If IsAutomatedSizingUsedAny() Then
            FORMMDI.displayStatus("Loading Scenario -- Setting Sizing Control")
            ErrStr = "Setting Sizing Control"
        Else
            FORMMDI.displayStatus("Loading Scenario -- Setting Cost Settings")
            ErrStr = "Setting Cost Settings"

        End If

        OptimizationData.CopyMeFrom(ScenarioOptCtrl)
        CostSettings.CopyMeFrom(ScenarioCostSettings)

        ResetEnergyCostInfo()
        SetOptControlStatus()

        FORMMDI.displayStatus("Loading Scenario -- Setting GSC Control")
        ErrStr = "Setting GSC Control"

        Dim ID As Integer
        GSCData.CopyMeFrom(ScenarioGSCCtrl)

        ' Every GSC variable is first set to not applied, so only IDs listed in the scenario end
        ' up applied. IDs that GetVariableIndexFromID does not resolve to an index above 0 are
        ' ignored.
        With GSCManager
            For i = 1 To .NumVariables
                .VariableObj(i).Apply = False
            Next i
        End With


        With ScenarioGSCVariables
            For i = 1 To .NumElements
                Jctstr = .Element(i)
                ID = CInt(Jctstr)
                NumChildren = GSCManager.GetVariableIndexFromID(ID)
                If NumChildren > 0 Then
                    GSCManager.VariableObj(NumChildren).Apply = True
                End If
            Next i
        End With

        ' Goals follow the same clear-then-apply pattern, driven by ScenarioGSCGoals.
        With GSCManager
            For i = 1 To .NumGoals
                .GoalObj(i).Apply = False
            Next i
        End With


        With ScenarioGSCGoals
            For i = 1 To .NumElements
                Jctstr = .Element(i)
                ID = CInt(Jctstr)
                NumChildren = GSCManager.GetGoalIndexFromID(ID)
                If NumChildren > 0 Then
                    GSCManager.GoalObj(NumChildren).Apply = True
                End If
            Next i
        End With

        FORMMDI.displayStatus("Loading Scenario -- Setting Excel Export Apply")
        ErrStr = "Setting Excel Export Apply"
        ExcelExportMgr.SetAppliedItemIDsFromList(mvarScenarioExcelExportApply)

        If DoObjcts Then

            FORMMDI.displayStatus("Loading Scenario -- Setting Scenario Junctions")
            ErrStr = "Setting Scenario Junctions"

            Dim NumberJctsParentHas As Integer

            ' Zero entries mark scenario junction records not yet matched to a parent junction.
            ' Matched records are set to -1 in the parent loop, so the second loop creates only
            ' unmatched ones.
            IDChecklist = New List(Of Integer)
            Call ResetDoneFlag(IDChecklist, NumScenarioJcts)

            'MaxJctIndex keeps track of the absolute number
            'of junctions in the system
            MaxJctIndex = 0

            NumberJctsParentHas = ScenarioMgr.NumParentJcts

            For NumChildren = 1 To NumberJctsParentHas

                ScenarioMgr.GetParentJctInfo(NumChildren, ParentJctNum, Jctstr)

                ' Type 1 selects the junction list. The result is a zero-based index into
                ' mvarScenarioJctDataList, or -1 when this scenario has no record for the parent
                ' junction.
                ParentNum = FindObjIndexInScenarioList(1, ParentJctNum, 0)
                If ParentNum > -1 Then
                    TStr = mvarScenarioJctDataList(ParentNum)
                    ' A deleted parent junction yields an empty string and is not created. It is
                    ' still marked -1, so the second loop does not recreate it from its record.
                    If TStr.StartsWith("DELETED") Then
                        TStr = ""
                    Else
                        ' The scenario's record is merged into the parent's data string to give
                        ' the data this scenario uses for the junction.
                        TStr = ScenarioMgr.BuildJctScenarioData(1, Jctstr, TStr, "")
                    End If
                    IDChecklist(ParentNum) = -1
                Else
                    ' With no scenario record, the parent's string is used unchanged.
                    TStr = Jctstr
                End If

                ' The string comparison is True for any non-empty TStr.
                If TStr > "" Then

                    MaxJctIndex = MaxJctIndex + 1

                    FORMMDI.displayStatus("Reading Junction Data --" & Str(MaxJctIndex))
                    ErrStr = "Reading Junction Data --"

                    ' CreateJctObject and ParseData both receive the same string. A nonzero ErrNum
                    ' returns ErrStr without the junction number.
                    Call COMPDATA.CreateJctObject(TStr, MaxJctIndex, NewJctIndex, False, ErrNum)
                    If ErrNum <> 0 Then
                        GoTo ErrHandler
                    End If

                    Call JctObj(MaxJctIndex).ParseData(TStr, False, appNumbers.appNumberCurrent, 0, -1)
                    LoadAndSetupJctIcon(MaxJctIndex, FORMWorkspace.DiagramWS, False, 0)
                    JctObj(MaxJctIndex).UpdateJctLabel(True)

                End If

            Next NumChildren

            ' The second pass creates junctions that exist only in this scenario, numbered after
            ' all the parent junctions.
            For NumChildren = 1 To NumScenarioJcts
                If IDChecklist(NumChildren - 1) = 0 Then
                    MaxJctIndex = MaxJctIndex + 1

                    FORMMDI.displayStatus("Reading Junction Data --" & Str(MaxJctIndex))
                    ErrStr = "Reading Junction Data --"

                    TStr = mvarScenarioJctDataList(NumChildren - 1)
                    Call COMPDATA.CreateJctObject(TStr, MaxJctIndex, NewJctIndex, False, ErrNum)
                    If ErrNum <> 0 Then
                        GoTo ErrHandler
                    End If

                    Call JctObj(MaxJctIndex).ParseData(TStr, False, appNumbers.appNumberCurrent, 0, -1)
                    LoadAndSetupJctIcon(MaxJctIndex, FORMWorkspace.DiagramWS, False, 0)
                    JctObj(MaxJctIndex).UpdateJctLabel(True)

                End If
            Next NumChildren

            FORMMDI.displayStatus("Loading Scenario -- Setting Scenario Pipes")
            ErrStr = "Setting Scenario Pipes"

            Dim NumberPipesParentHas As Integer

            IDChecklist2 = New List(Of Integer)
            Call ResetDoneFlag(IDChecklist2, NumScenarioPipes)

            ' PipeObj grows by one element per created pipe through ReDim Preserve, so its upper
            ' bound ends equal to MaxPipeIndex.
            MaxPipeIndex = 0

            NumberPipesParentHas = ScenarioMgr.NumParentPipes
            For NumChildren = 1 To NumberPipesParentHas

                ScenarioMgr.GetParentPipeInfo(NumChildren, ParentPipeNum, PipeName)

                ' Type 2 selects the pipe list. The return value follows the same convention as
                ' the junction lookup, so deleted or merged pipes are handled in the same way.
                ParentNum = FindObjIndexInScenarioList(2, ParentPipeNum, 0)
                If ParentNum > -1 Then
                    TStr = mvarScenarioPipeDataList(ParentNum)
                    If TStr.StartsWith("DELETED") Then
                        TStr = ""
                    Else
                        ' The merge call for pipes also passes the current application number and
                        ' a 0, matching the ParseData call below.
                        TStr = ScenarioMgr.BuildPipeScenarioData(1, PipeName, TStr, "", False, appNumbers.appNumberCurrent, 0)
                    End If
                    IDChecklist2(ParentNum) = -1
                Else
                    TStr = PipeName
                End If


                If TStr > "" Then
                    MaxPipeIndex = MaxPipeIndex + 1

                    FORMMDI.displayStatus("Reading Pipe Data --" & Str(MaxPipeIndex))
                    ErrStr = "Reading Pipe Data --"

                    ReDim Preserve PipeObj(MaxPipeIndex)
                    PipeObj(MaxPipeIndex) = New CPipe

                    With PipeObj(MaxPipeIndex)


                        .PipeIndex = MaxPipeIndex
                        .ScenarioName = ScenarioMgr.CurrentPathName

                        Call .ParseData(TStr, appNumbers.appNumberCurrent, 0)

                        ' The link is added to the diagram document before it is positioned,
                        ' snapped and labelled, because the later calls act on the link already in
                        ' the document.
                        FORMWorkspace.DiagramWS.Document.Add(.GoPipe)
                        .Selected = False

                        FORMWorkspace.DiagramWS.Document.LinksLayer.MoveBefore(Nothing, .GoPipe)
                        ' This back-reference ties the diagram link to its CPipe; snapping reads it.
                        .GoPipe.AFTPipe = PipeObj(MaxPipeIndex)
                        Call .GoPipe.AFTSnapToGrid(FORMWorkspace.DiagramWS, UndoRedoMgr.ActionSetTypeEnum.actionSetUndefined)
                        SetupObjectLabel(.GoPipe)
                        Call .GoPipe.SetPipeProperties(FORMWorkspace.DiagramWS)

                    End With

                End If

            Next

            ' Scenario-only pipes are parsed directly from their records with no parent merge, and
            ' they follow the parent pipes in numbering.
            For NumChildren = 1 To NumScenarioPipes
                If IDChecklist2(NumChildren - 1) = 0 Then

                    MaxPipeIndex = MaxPipeIndex + 1

                    FORMMDI.displayStatus("Reading Pipe Data --" & Str(MaxPipeIndex))
                    ErrStr = "Reading Pipe Data --"

                    ReDim Preserve PipeObj(MaxPipeIndex)
                    PipeObj(MaxPipeIndex) = New CPipe

                    With PipeObj(MaxPipeIndex)

                        .PipeIndex = MaxPipeIndex
                        .ScenarioName = ScenarioMgr.CurrentPathName

                        .ParseData(mvarScenarioPipeDataList(NumChildren - 1), appNumbers.appNumberCurrent, 0)

                        FORMWorkspace.DiagramWS.Document.Add(.GoPipe)
                        .Selected = False

                        FORMWorkspace.DiagramWS.Document.LinksLayer.MoveBefore(Nothing, .GoPipe)
                        .GoPipe.AFTPipe = PipeObj(MaxPipeIndex)
                        Call .GoPipe.AFTSnapToGrid(FORMWorkspace.DiagramWS, UndoRedoMgr.ActionSetTypeEnum.actionSetUndefined)
                        SetupObjectLabel(.GoPipe)
                        Call .GoPipe.SetPipeProperties(FORMWorkspace.DiagramWS)

                    End With

                End If

            Next NumChildren

            ' When XTSEnabled is False, every tank that is not already a reservoir becomes a
            ' reservoir, and its KnownParametersInitially is reset to 0.
            For i = 1 To MaxJctIndex
                With JctObj(i)
                    Select Case .JctType
                        Case eJctType.JtypeTank
                            If XTSEnabled = False And .JTank.TankType <> TankTypeEnum.RESERVOIR Then
                                .JTank.TankType = TankTypeEnum.RESERVOIR
                                .JTank.KnownParametersInitially = 0
                            End If
                    End Select
                End With
            Next i

            ' Runs on every created junction only after all junctions and pipes exist.
            For i = 1 To MaxJctIndex
                JctObj(i).ConvertReduceBaseArea()
            Next i

            FORMMDI.displayStatus("Loading Scenario -- Checking Pipe Material")
            ErrStr = "Checking Pipe Material"

            ' A result of -1 means the user cancelled. Returning here skips the redraw, the undo
            ' clearing and the label update at the end, and leaves the objects already created in
            ' place.
            i = CheckForUserPipeMaterials()
            If i = -1 Then
                FORMMDI.displayStatus("User cancelled scenario loading.")
                ErrStr = "User cancelled scenario loading."
                GoTo ErrHandler
            End If

            FORMMDI.displayStatus("Loading Scenario -- Checking Custom Junctions")
            ErrStr = "Checking Custom Junctions"
            ' Unlike the pipe material and fluid checks, which cancel only on -1, any nonzero
            ' result cancels here.
            i = CheckCustomJctDBData()
            If i <> 0 Then
                FORMMDI.displayStatus("User cancelled scenario loading.")
                ErrStr = "User cancelled scenario loading."
                GoTo ErrHandler
            End If

            FORMMDI.displayStatus("Loading Scenario -- Checking Custom Fittings & Losses")
            ErrStr = "Checking Custom Fittings & Losses"
            i = CheckCustomFittingsLosses()
            If i <> 0 Then
                FORMMDI.displayStatus("User cancelled scenario loading.")
                ErrStr = "User cancelled scenario loading."
                GoTo ErrHandler
            End If

            FORMMDI.displayStatus("Loading Scenario -- Checking Database Fluids")
            ErrStr = "Checking Database Fluids"
            i = CheckProjectFluids()
            If i = -1 Then
                FORMMDI.displayStatus("User cancelled scenario loading.")
                ErrStr = "User cancelled scenario loading."
                GoTo ErrHandler
            End If
        End If

        ' The None method clears both Darby 3K and equivalent-length data, while 3K clears only
        ' equivalent-length data. Any other method keeps both.
        Select Case SystemData.AltLossFactorMethod
            Case alternateLossMethodEnum.alternateLossMethodNone
                Clear_Darby3K_From_Scenario()
                Clear_EquivLength_From_Scenario()

            Case alternateLossMethodEnum.alternateLossMethod3K
                Clear_EquivLength_From_Scenario()
        End Select

        Call CompareAllVRParamsToOutput()

        ClearAllSavedSelectedItems()

        'there should not be any multiparam minimize or maximize constraints at this point
        'but they may be in the xml at an older vintage
        'will only search for the constraint object and modify for new properties above if found
        'also will clear this up after it is converted, thereby clearing
        'any stored property values that are now irrelevant
        Call Optimization.ConvertMultiParamConstraints()

        ' With sizing in use, the sizing panel is reset only when objects were loaded. Without
        ' sizing, an active Sizing tab is replaced by the workspace.
        If IsAutomatedSizingUsedAny() Then
            If DoObjcts Then
                FORMSizingPanel.ResetSizingPanelOnLoad()
            End If
        Else
            If FORMMDI.DockLayer.TabbedView1.ActiveDocument IsNot Nothing Then
                If FORMMDI.DockLayer.TabbedView1.ActiveDocument.Caption = "Sizing" Then
                    Call FORMMDI.SetActiveForm(FORMWorkspace)
                End If
            End If
        End If

        ' Object indices are resolved here, after all junctions and pipes have been created with
        ' their final numbers.
        GSCManager.SetObjectIndices()
        GSCManager.SetGSCStatus()
        ResetGroupManagerToScenario(WkspGroups, True)
        WkspGroups.SetObjectIndices()

        FORMWorkspace.SetLastWorkspaceViewParameters(ScenarioLastWorkspaceXValue, ScenarioLastWorkspaceYValue, ScenarioLastZoom)

        ' Only annotations belonging to this scenario are added, each one's line first and then
        ' the annotation itself; SetZorders then orders them.
        For i = 1 To AnnotationMgr.NumAnnotations
            If AnnotationMgr.Annotation(i).IsAnnotationInScenario(1, FullPath) = True Then
                FORMWorkspace.DiagramWS.Document.Add(AnnotationMgr.Annotation(i).GoAnnotation.Line)
                FORMWorkspace.DiagramWS.Document.Add(AnnotationMgr.Annotation(i).GoAnnotation)
            End If
        Next i
        AnnotationMgr.SetZorders()

        ' Sets the success result of "" before the closing diagram updates; Exit Function then
        ' keeps control from reaching ErrHandler.
        LoadScenario = ""
        'Redraw the Workspace
        FORMWorkspace.DiagramWS.EndUpdate()
        FORMWorkspace.DiagramWS.Invalidate()

        ' abort any transaction that may have already been started when drawing
        FORMWorkspace.DiagramWS.Document.UndoManager.AbortTransaction()
        ' also clear the UndoManager of all history too
        FORMWorkspace.DiagramWS.Document.UndoManager.Clear()

        ' Labels are refreshed after the undo history is cleared, as the last step before
        ' returning.
        Call UpdateWorkspaceLabels(0)
        Exit Function

ErrHandler:
        ' Reached only by GoTo, and it returns the stage label set most recently.
        Return ErrStr
    End Function

    ''' <summary>
    ''' SetDBConnectsSameAsParent copies only for CopyLevel 0 or 1; other values do nothing. In
    ''' EXE_Mode, errors are skipped by On Error Resume Next.
    ''' </summary>
    Friend Sub SetDBConnectsSameAsParent(ByRef CopyLevel As Integer)

        If EXE_Mode = True Then On Error Resume Next

        If CopyLevel = 1 Or CopyLevel = 0 Then
            mvarNumScenarioDBConnects = mvarNumParentDBConnects
            ' ScenarioDBObjs is 1-based with index 0 unused. It is reallocated to the parent's
            ' count, which drops any earlier scenario connections.
            ReDim ScenarioDBObjs(mvarNumScenarioDBConnects)

            Dim DBConnect As Integer
            Dim tStr As String

            For DBConnect = 1 To mvarNumScenarioDBConnects
                ' Each parent object is serialized with BuildDBString and parsed into a new
                ' CDatabaseObject. The scenario therefore holds its own instances built from the
                ' parent's string.
                tStr = mvarParentDBObjs(DBConnect).BuildDBString

                ScenarioDBObjs(DBConnect) = New CDatabaseObject
                ScenarioDBObjs(DBConnect).ParseDBInfo(tStr, "")
            Next

            SetUpDBConnections(True)


        End If

    End Sub

    ''' <summary>
    ''' LoadScenarioIntoList adds this scenario, then recurses into each scenario whose Parent
    ''' equals FullPath. The list is therefore depth-first: for root A with children B and C, and D
    ''' under B, where B comes before C in ScenarioMgr order, the result is A, B, D, C.
    ''' </summary>
    Friend Sub LoadScenarioIntoList(ByRef LocalList As AFTListBox, ByRef FillStyle As Integer)

        If EXE_Mode = True Then On Error Resume Next

        Dim i As Integer
        With LocalList
            If FillStyle = 0 Then
                ' FillStyle 0 shows the full path and any other value shows Name. The item data is
                ' the scenario's index in ScenarioMgr.
                .AFTListAdd(FullPath, ScenarioMgr.GetScenarioIndex(FullPath))
            Else
                .AFTListAdd(Name, ScenarioMgr.GetScenarioIndex(FullPath))
            End If
        End With

        For i = 1 To ScenarioMgr.NumScenarios
            If ScenarioMgr.Scenario(i).Parent = FullPath Then
                ScenarioMgr.Scenario(i).LoadScenarioIntoList(LocalList, FillStyle)
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Checked-list overload that fills the list in the same depth-first order with the same
    ''' FillStyle rule.
    ''' </summary>
    Friend Sub LoadScenarioIntoList(ByRef LocalList As AFTCheckedListBox, ByRef FillStyle As Integer)

        If EXE_Mode = True Then On Error Resume Next

        Dim i As Integer
        With LocalList
            If FillStyle = 0 Then
                .AFTListAdd(FullPath, ScenarioMgr.GetScenarioIndex(FullPath))
            Else
                .AFTListAdd(Name, ScenarioMgr.GetScenarioIndex(FullPath))
            End If
        End With

        For i = 1 To ScenarioMgr.NumScenarios
            If ScenarioMgr.Scenario(i).Parent = FullPath Then
                ScenarioMgr.Scenario(i).LoadScenarioIntoList(LocalList, FillStyle)
            End If
        Next i

    End Sub


End Class
