' Imports an EPANET network into the workspace diagram in two passes. First every junction-like
' item from the import data (junction, tank, reservoir, pump, valve or emitter) is placed at its
' EPANET coordinates and given its hydraulic data; then each pipe that is not a check valve is
' drawn between the junctions found by number. Both passes append to the shared GlobalMod junction
' and pipe arrays and read the newest entry back through MaxJctIndex or MaxPipeIndex, while one
' modeless progress form counts both passes against a combined total and is polled for
' cancellation before each item. Afterwards up to three dialogs list junction ID changes, pipe ID
' changes and pipe warnings, each shown only when its list is not empty. Option Compare Text makes
' the string comparisons and the Select Case on unit and model names below case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On
Imports DevExpress.Spreadsheet
Imports DevExpress.Office.Utils
Imports System.ComponentModel.TypeDescriptor
Imports Northwoods.Go
Imports System.Runtime.InteropServices




Partial Friend Class WorkspaceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the parsed EPANET data, the two ID-correction maps (used here only for reporting) and
    ''' the import form, which is closed if the user cancels. A cancel exits before any summary
    ''' dialog is shown.
    ''' </summary>
    Friend Sub EPA_PlaceComponents(import As TransferEPA.EPA_Info, JctCorrections As Dictionary(Of String, Integer),
        PipeCorrections As Dictionary(Of String, Integer), ByRef importForm As TransferEPA)

        ' The junction array is read from index 1, so slot 0 is never used; the same holds for
        ' pipe vertices and curve points below.
        Dim EpaJcts() As EPANetFile.EPA_CommonJct = import.GetCommonJcts
        Dim NumEpaJcts As Integer
        Dim NumJctImported As Integer
        Dim NumPipeImported As Integer
        Dim NumPipes As Integer
        Dim i As Integer
        Dim Location As PointF
        Dim CreatePipeStartPoint As PointF
        Dim responseList As List(Of String)
        Dim UpStrJctIndex, DownStrJctIndex As Integer
        Dim j As Integer
        Dim jctType As GlobalMod.JunctionTypeEnum
        Dim DeadEnd, FlowAssigned As Boolean

        'Set up progress bar
        Dim Unit As EPA_UnitType = EPA_GetUnitType(import.options.Units)

        Dim EPAprogForm As New ProgressBarForm
        EPAprogForm.StartPosition = FormStartPosition.CenterScreen

        ' Counts drop the unused slot 0: an array of length 11 holds 10 junctions, and with
        ' GetNumPipes returning 16 the progress maximum becomes 10 + 15 = 25.
        NumEpaJcts = EpaJcts.Length - 1
        NumJctImported = 0
        NumPipes = import.GetNumPipes - 1
        NumPipeImported = 0
        responseList = New List(Of String)

        'Place junctions from new model
        EPAprogForm.SetUpProgressBarForm("Importing EPANET Model",
         "Importing " & NumJctImported + NumPipeImported & " out of " & NumEpaJcts + NumPipes & " EPANET items...", NumEpaJcts + NumPipes, True)
        EPAprogForm.StartPosition = FormStartPosition.CenterScreen
        EPAprogForm.Show(Me)
        ' Lets the modeless progress form paint before the long placement loop takes over the UI
        ' thread.
        Application.DoEvents()

        Try
            For i = 1 To EpaJcts.Length - 1

                ' Cancellation is polled once per junction, so the junction being placed when
                ' Cancel is pressed is finished before the import stops.
                If EPAprogForm.Cancelled Then
                    importForm.Hide()
                    importForm.Close()
                    EPAprogForm.Close()
                    Import_Cancel()
                    Exit Sub
                End If


                ' Grid snapping is switched off on every pass so each junction lands on its exact
                ' EPANET coordinates instead of the nearest grid point.
                DiagramWS.GridSnapDrag = GoViewSnapStyle.None
                COMPDATA.WorkspacePref.SnapToGrid = False
                JunctionWasMoved = False

                'place junction
                Location = New PointF(EpaJcts(i).X, EpaJcts(i).Y)
                CreatePipeStartPoint = New PointF(Location.X, Location.Y)
                DiagramWS.StartTransaction()
                ' Dead-end and assigned-flow status are looked up by junction number in the whole
                ' import, since they depend on the links and demands around the junction.
                DeadEnd = EPA_IsDeadEnd(EpaJcts(i).Number, import)
                FlowAssigned = EPA_IsAssignedFlow(EpaJcts(i).Number, import)

                ' jctType is not reset between iterations, so an item type or valve type that
                ' matches no case keeps the type chosen for the previous junction.
                Select Case EpaJcts(i).Type
                    Case TransferEPA.EPA_JunctionTypes.Jct
                        ' Dead-end status wins over everything else; e.g. a dead-end junction with
                        ' a base demand of 5 still becomes DEAD_END, not FLOW_KNOWN.
                        If DeadEnd Then
                            jctType = GlobalMod.JunctionTypeEnum.DEAD_END
                        Else
                            ' Both conditions are needed: an assigned-flow junction with a base
                            ' demand of 0 falls through to the heat-exchanger test and otherwise
                            ' becomes BRANCH.
                            If FlowAssigned = True And EpaJcts(i).jct.BaseDemand > 0 Then
                                jctType = GlobalMod.JunctionTypeEnum.FLOW_KNOWN
                            ElseIf EpaJcts(i).Name.Contains("Heat Exchanger") Then
                                jctType = GlobalMod.JunctionTypeEnum.HEAT_EXCH
                            Else
                                jctType = GlobalMod.JunctionTypeEnum.BRANCH
                            End If
                        End If
                    ' Tanks and reservoirs share one junction type; they are told apart later
                    ' through JTank.TankType.
                    Case TransferEPA.EPA_JunctionTypes.Tank
                        jctType = GlobalMod.JunctionTypeEnum.TANK
                    Case TransferEPA.EPA_JunctionTypes.Reservoir
                        jctType = GlobalMod.JunctionTypeEnum.TANK
                    Case TransferEPA.EPA_JunctionTypes.Pump
                        jctType = GlobalMod.JunctionTypeEnum.PUMP
                    Case TransferEPA.EPA_JunctionTypes.Valve
                        ' FCV, PBV and PSV map to CONTROL_VALVE, GPV and TCV to VALVE, PRV to
                        ' RELIEF_VALVE and CV to CHECK_VALVE.
                        Select Case EpaJcts(i).valve.ValveType
                            Case TransferEPA.EPA_ValveTypes.FCV
                                jctType = GlobalMod.JunctionTypeEnum.CONTROL_VALVE
                            Case TransferEPA.EPA_ValveTypes.GPV
                                jctType = GlobalMod.JunctionTypeEnum.VALVE
                            Case TransferEPA.EPA_ValveTypes.PBV
                                jctType = GlobalMod.JunctionTypeEnum.CONTROL_VALVE
                            Case TransferEPA.EPA_ValveTypes.PRV
                                jctType = GlobalMod.JunctionTypeEnum.RELIEF_VALVE
                            Case TransferEPA.EPA_ValveTypes.PSV
                                jctType = GlobalMod.JunctionTypeEnum.CONTROL_VALVE
                            Case TransferEPA.EPA_ValveTypes.TCV
                                jctType = GlobalMod.JunctionTypeEnum.VALVE
                            Case TransferEPA.EPA_ValveTypes.CV
                                jctType = GlobalMod.JunctionTypeEnum.CHECK_VALVE
                        End Select
                    Case TransferEPA.EPA_JunctionTypes.Emitter
                        jctType = GlobalMod.JunctionTypeEnum.SPRAY
                End Select

                ' Creates the diagram junction of the chosen type at the EPANET point, passing the
                ' EPANET name along.
                JunctionDragEnd(jctType, CreatePipeStartPoint.X, CreatePipeStartPoint.Y, CtrlKeyDownEnum.None, True, Nothing, EpaJcts(i).Name)

                ' The block edits the newest junction slot, so it has to run straight after
                ' JunctionDragEnd and before anything else adds a junction.
                With GlobalMod.JctObj(GlobalMod.MaxJctIndex)
                    .Name = EpaJcts(i).Name
                    .Number = EpaJcts(i).Number
                    .ShowNameNum = 1
                    Select Case EpaJcts(i).Type
                        Case TransferEPA.EPA_JunctionTypes.Jct
                            ' Only a name equal to "Heat Exchanger" (in any case) skips elevation
                            ' and flow data, while the type test above uses Contains, so a longer
                            ' name containing that phrase becomes HEAT_EXCH and still takes its
                            ' elevation here.
                            If EpaJcts(i).Name <> "Heat Exchanger" Then
                                .Elevation = EpaJcts(i).jct.Elevation

                                If Unit = EPA_UnitType.Imperial Then
                                    .ElevationUnits = "feet"
                                Else
                                    .ElevationUnits = "meters"
                                End If

                                If jctType = GlobalMod.JunctionTypeEnum.FLOW_KNOWN Then
                                    .JFlowKnown.FlowType = 0
                                    .JFlowKnown.Flow = EpaJcts(i).jct.BaseDemand
                                    .JFlowKnown.FluidName = "water"
                                    ' Most EPANET flow units map straight to a label; MGD and MLD
                                    ' are rescaled instead, e.g. 0.5 MGD is stored as 500000
                                    ' gal/day and 2 MLD as 2000 m3/day.
                                    Select Case import.options.Units
                                        Case "GPM"
                                            .JFlowKnown.FlowUnits = "gal/min"
                                        Case "MGD"
                                            .JFlowKnown.Flow *= 10 ^ 6
                                            .JFlowKnown.FlowUnits = "gal/day"
                                        Case "IMGD"
                                            'No imperial supported
                                        Case "AFD"
                                            .JFlowKnown.FlowUnits = "acre-ft/day"
                                        Case "LPS"
                                            .JFlowKnown.FlowUnits = "liter/sec"
                                        Case "LPM"
                                            .JFlowKnown.FlowUnits = "liter/min"
                                        Case "MLD"
                                            .JFlowKnown.Flow *= 10 ^ 3
                                            .JFlowKnown.FlowUnits = "m3/day"
                                        Case "CMH"
                                            .JFlowKnown.FlowUnits = "m3/hr"
                                    End Select
                                End If
                            End If
                        Case TransferEPA.EPA_JunctionTypes.Emitter
                            .Elevation = EpaJcts(i).jct.Elevation
                            If Unit = EPA_UnitType.Imperial Then
                                .ElevationUnits = "feet"
                            Else
                                .ElevationUnits = "meters"
                            End If

                            ' The emitter coefficient gets the same unit handling as a junction
                            ' flow, including the 10^6 and 10^3 scaling for MGD and MLD.
                            .JSpray.LossValue = CSng(EpaJcts(i).emitter.FlowCoefficient)
                            .JSpray.LossType = GlobalMod.LossTypeEnum.SPRAY_VALVE
                            Select Case import.options.Units
                                Case "GPM"
                                    .JSpray.FlowUnits = "gal/min"
                                Case "MGD"
                                    .JSpray.LossValue *= 10 ^ 6
                                    .JSpray.FlowUnits = "gal/day"
                                Case "IMGD"
                                    'No imperial supported
                                Case "AFD"
                                    .JSpray.FlowUnits = "acre-ft/day"
                                Case "LPS"
                                    .JSpray.FlowUnits = "liter/sec"
                                Case "LPM"
                                    .JSpray.FlowUnits = "liter/min"
                                Case "MLD"
                                    .JSpray.LossValue *= 10 ^ 3
                                    .JSpray.FlowUnits = "m3/day"
                                Case "CMH"
                                    .JSpray.FlowUnits = "m3/hr"
                            End Select
                            If Unit = EPA_UnitType.Imperial Then
                                .JSpray.PressureUnits = "psid"
                            Else
                                .JSpray.PressureUnits = "m H2O std."
                            End If
                        Case TransferEPA.EPA_JunctionTypes.Reservoir
                            ' A reservoir is held at 1 atm surface pressure with its EPANET head
                            ' taken as the liquid elevation.
                            .JTank.TankType = GlobalMod.TankTypeEnum.RESERVOIR
                            .JTank.SurfacePressure = 1
                            .JTank.SurfacePressureUnits = "atm"
                            .JTank.LiquidElevation = EpaJcts(i).reservoir.Head
                            If Unit = EPA_UnitType.Imperial Then
                                .JTank.LiquidElevationUnits = "feet"
                                .JTank.DepthUnits = "feet"
                            Else
                                .JTank.LiquidElevationUnits = "meters"
                                .JTank.DepthUnits = "meters"
                            End If
                        Case TransferEPA.EPA_JunctionTypes.Tank
                            .JTank.TankType = GlobalMod.TankTypeEnum.TANK
                            .JTank.TankElevationBottom = EpaJcts(i).tank.BottomElevation
                            If Unit = EPA_UnitType.Imperial Then
                                .JTank.TankElevationBottomUnits = "feet"
                            Else
                                .JTank.TankElevationBottomUnits = "meters"
                            End If


                            .JTank.LiquidSurfaceType = TankLiquidSurfaceTypeEnum.SPECIFIED_PRESSURE
                            ' The liquid level is the initial level measured from the tank bottom,
                            ' e.g. a bottom at 100 and an initial level of 15 give 115.
                            .JTank.LiquidElevation = CSng(EpaJcts(i).tank.InitWaterLvl + EpaJcts(i).tank.BottomElevation)
                            If Unit = EPA_UnitType.Imperial Then
                                .JTank.LiquidElevationUnits = "feet"
                            Else
                                .JTank.LiquidElevationUnits = "meters"
                            End If

                            If EpaJcts(i).tank.CurveID.Length = 0 Then 'Use diameter since Curve is undefined
                                .JTank.UseTankVolumeData = TankVolumeSourceEnum.TANK_AREA
                                ' Area of a circle from the diameter, e.g. a diameter of 10 gives
                                ' 10 * 10 * 3.1415927 / 4 ≈ 78.54 feet2 in imperial units.
                                .JTank.TankArea = EpaJcts(i).tank.Diameter * EpaJcts(i).tank.Diameter * 3.1415927 / 4
                                If Unit = EPA_UnitType.Imperial Then
                                    .JTank.TankAreaUnits = "feet2"
                                Else
                                    .JTank.TankAreaUnits = "meters2"
                                End If
                            Else
                                ' With a volume curve only the volume source is switched; the
                                ' curve itself is looked up by its ID among the imported curves.
                                .JTank.UseTankVolumeData = TankVolumeSourceEnum.VOLUME_VS_ELEVATION
                                Dim EpaCurve As EPANetFile.EPA_Curve = GetCurveFromNumber(EpaJcts(i).tank.CurveID, import.GetCurves)
                                If EpaCurve IsNot Nothing Then
                                End If
                            End If
                            ' The EPANET maximum water level becomes the tank height, in the same
                            ' length units as the elevations.
                            .JTank.TankHeight = EpaJcts(i).tank.MaxWaterLvl
                            If Unit = EPA_UnitType.Imperial Then
                                .JTank.TankHeightUnits = "feet"
                            Else
                                .JTank.TankHeightUnits = "meters"
                            End If
                            If Unit = EPA_UnitType.Imperial Then
                                .JTank.SurfacePressureUnits = "ft. H2O std."
                            Else
                                .JTank.SurfacePressureUnits = "m H2O std."
                            End If
                        Case TransferEPA.EPA_JunctionTypes.Pump
                            .Elevation = EpaJcts(i).pump.Elevation
                            If Unit = EPA_UnitType.Imperial Then
                                .ElevationUnits = "feet"
                            Else
                                .ElevationUnits = "meters"
                            End If

                            ' A pump is set up only when its head curve is found; without one it
                            ' keeps just its elevation.
                            Dim EpaPumpCurve As EPANetFile.EPA_Curve = GetCurveFromNumber(EpaJcts(i).pump.CurveID, import.GetCurves)
                            If EpaPumpCurve IsNot Nothing Then
                                GlobalMod.JctObj(GlobalMod.MaxJctIndex).JPump.PumpCategory = GlobalMod.PumpCategoryEnum.PUMP
                                GlobalMod.JctObj(GlobalMod.MaxJctIndex).JPump.PumpType = GlobalMod.PumpTypeEnum.CENTRIFUGAL
                                ' AddPumpConfig runs before CurrentConfig is set to 1, so config 1
                                ' exists when its curve fit and raw data file are assigned below.
                                GlobalMod.JctObj(GlobalMod.MaxJctIndex).JPump.AddPumpConfig()
                                GlobalMod.JctObj(GlobalMod.MaxJctIndex).JPump.CurrentConfig = 1
                                GlobalMod.JctObj(GlobalMod.MaxJctIndex).JPump.PumpConfig(GlobalMod.JctObj(GlobalMod.MaxJctIndex).JPump.CurrentConfig).CurveFitType = GlobalMod.PumpCurveTypeEnum.CUBIC
                                GlobalMod.JctObj(GlobalMod.MaxJctIndex).JPump.FlowType = GlobalMod.FlowTypeEnum.NORMAL
                                GlobalMod.JctObj(GlobalMod.MaxJctIndex).JPump.PressureType = GlobalMod.PressureTypeEnum.PUMP_ELEVATION_HEAD


                                ' Pump units follow only the unit system, not the EPANET flow
                                ' option: imperial is always gal/min and feet, metric always m3/hr
                                ' and meters.
                                If Unit = EPA_UnitType.Imperial Then
                                    GlobalMod.JctObj(GlobalMod.MaxJctIndex).JPump.FlowUnits = "gal/min"
                                    GlobalMod.JctObj(GlobalMod.MaxJctIndex).JPump.PressureUnits = "feet"
                                Else
                                    GlobalMod.JctObj(GlobalMod.MaxJctIndex).JPump.FlowUnits = "m3/hr"
                                    GlobalMod.JctObj(GlobalMod.MaxJctIndex).JPump.PressureUnits = "meters"
                                End If

                                ''Create raw data table from the XY
                                Dim XYXFile As String
                                Dim ID As Integer
                                ' The curve points go into a new raw data set under a freshly
                                ' issued reference, which is then stored as the raw data file name
                                ' of the pump's config.
                                XYXFile = COMPDATA.RawDataManager.GetNextRawDataRef()
                                ID = COMPDATA.RawDataManager.CreateRawDataSet(XYXFile)
                                COMPDATA.RawDataManager(ID).ResetNumYGroups(3)
                                ' Each X,Y pair of the curve is added from index 1 into Y group 1.
                                For j = 1 To EpaPumpCurve.XValues.Length - 1
                                    COMPDATA.RawDataManager(ID).AddXYData(EpaPumpCurve.XValues(j), EpaPumpCurve.YValues(j), 1, 0, False)
                                Next
                                ' Ties the raw data set to this junction's number in the current
                                ' scenario.
                                COMPDATA.RawDataManager.AddRawDataReference(XYXFile, .Number, COMPDATA.ScenarioMgr.CurrentNumber, 1)
                                GlobalMod.JctObj(GlobalMod.MaxJctIndex).JPump.PumpConfig(GlobalMod.JctObj(GlobalMod.MaxJctIndex).JPump.CurrentConfig).RawDataFileName = XYXFile
                            End If
                        Case TransferEPA.EPA_JunctionTypes.Valve
                            .Elevation = EpaJcts(i).valve.Elevation
                            If Unit = EPA_UnitType.Imperial Then
                                .ElevationUnits = "feet"
                            Else
                                .ElevationUnits = "meters"
                            End If
                            ' Plain valves take the EPANET setting as a head-loss value and
                            ' control valves as their control value; relief and check valves get
                            ' only the elevation.
                            Select Case jctType
                                Case GlobalMod.JunctionTypeEnum.VALVE
                                    .JValve.LossType = GlobalMod.LossTypeEnum.HEAD_LOSS
                                    .JValve.LossValueUser = EpaJcts(i).valve.ValveSetting
                                Case GlobalMod.JunctionTypeEnum.CONTROL_VALVE
                                    .JControlValve.ControlValue = EpaJcts(i).valve.ValveSetting
                                Case GlobalMod.JunctionTypeEnum.RELIEF_VALVE
                            End Select
                    End Select
                End With
                ' Ends the transaction opened before placement, labelled "Insert Junction".
                DiagramWS.FinishTransaction("Insert Junction")

                ' After each junction the counters, model status and selection count are refreshed
                ' and the view is refit, so the diagram grows visibly during the import.
                NumJctImported += 1
                ModelChangeEffect(-1, True, False)
                JctChangeEffect(GlobalMod.MaxJctIndex, True)
                SetModelStatus(False, False, True)
                UpdateSelectionCount(True, True)
                FORMMenus.DoZoom("Fit", DiagramWS)
                DiagramWS.FinishTransaction("Insert Junction")
                EPAprogForm.UpdateProgressBar(NumJctImported + NumPipeImported)
                EPAprogForm.UpdateInfoLabelText("Importing " & NumJctImported + NumPipeImported & " out of " & NumEpaJcts + NumPipes & " EPANET items...")
            Next
        Catch ex As Exception
            ' An error here is reported and the progress form closed, but the pipe pass below
            ' still runs with the junctions placed so far.
            ShowMessage(ex, Me, "EPANET import encountered an error while placing junctions.")
            EPAprogForm.Close()
        End Try

        'Place pipes from new model
        Try
            For Each EpaPipe As EPANetFile.EPA_Pipe In import.GetPipes
                If EpaPipe IsNot Nothing Then
                    ' The pipe pass polls for cancellation the same way, once per non-empty pipe
                    ' entry.
                    If EPAprogForm.Cancelled Then
                        importForm.Hide()
                        importForm.Close()
                        EPAprogForm.Close()
                        Import_Cancel()
                        Exit Sub
                    End If
                    If EpaPipe.Status <> TransferEPA.EPA_PipeStatus.CV Then 'Do not import EPANET check valves as pipes
                        ' The index is reserved before the end junctions are checked and handed
                        ' back on failure, so skipped pipes leave no gap in PipeObj.
                        MaxPipeIndex += 1
                        PipeIndex = MaxPipeIndex
                        UpStrJctIndex = GetJunctionIndexFromJunctionNumber(EpaPipe.UpstreamNumber, EpaPipe.isUpstreamFormerLink)
                        DownStrJctIndex = GetJunctionIndexFromJunctionNumber(EpaPipe.DownstreamNumber, EpaPipe.isDownstreamFormerLink)
                        ' A zero index means the EPANET junction number did not resolve to a
                        ' placed junction; the pipe is skipped and a warning is queued for the
                        ' final dialog.
                        If UpStrJctIndex = 0 Then
                            responseList.Add(EpaPipe.Name & " has no upstream junction or the junction does not exist")
                            MaxPipeIndex = MaxPipeIndex - 1
                            Continue For
                        ElseIf DownStrJctIndex = 0 Then
                            responseList.Add(EpaPipe.Name & " has no downstream junction or the junction does not exist")
                            MaxPipeIndex = MaxPipeIndex - 1
                            Continue For
                        End If
                        ' The array only grows once both ends are known to exist.
                        ReDim Preserve PipeObj(MaxPipeIndex)
                        PipeObj(PipeIndex) = New CPipe
                        PipeObj(PipeIndex).PipeIndex = MaxPipeIndex
                        PipeObj(PipeIndex).UpstreamJctIndex = UpStrJctIndex
                        PipeObj(PipeIndex).DownstreamJctIndex = DownStrJctIndex
                        ' Links the diagram link back to its pipe object so later code can reach
                        ' the pipe data from GoCurrentPipe.
                        PipeObj(PipeIndex).GoPipe.AFTPipe = PipeObj(MaxPipeIndex)
                        DiagramWS.AllowSelect = False

                        PipeObj(PipeIndex).ScenarioName = ScenarioMgr.CurrentPathName
                        PipeObj(PipeIndex).Number = EpaPipe.Number
                        PipeObj(PipeIndex).Name = EpaPipe.Name


                        ' GoCurrentPipe is form-level state, and UpdateObjectLabel below works on
                        ' it.
                        GoCurrentPipe = PipeObj(MaxPipeIndex).GoPipe
                        DiagramWS.Document.Add(GoCurrentPipe)
                        DiagramWS.Document.LinksLayer.MoveBefore(Nothing, GoCurrentPipe)
                        ' The link starts at the upstream junction's center, runs through the
                        ' EPANET interior vertices and ends at the downstream center.
                        CreatePipeStartPoint = New PointF(JctObj(PipeObj(PipeIndex).UpstreamJctIndex).CenterX, JctObj(PipeObj(PipeIndex).UpstreamJctIndex).CenterY)
                        GoCurrentPipe.RealLink.AddPoint(CreatePipeStartPoint)
                        ' The junction loop has finished, so its counter i is reused here;
                        ' vertices are read from index 1.
                        For i = 1 To EpaPipe.vertices.Length - 1
                            Dim PipePoint As New PointF(EpaPipe.vertices(i).X, EpaPipe.vertices(i).Y)
                            GoCurrentPipe.RealLink.AddPoint(PipePoint)
                        Next
                        If PipeObj(PipeIndex).DownstreamJctIndex > 0 Then
                            Dim LastPosition As New PointF(JctObj(PipeObj(PipeIndex).DownstreamJctIndex).CenterX, JctObj(PipeObj(PipeIndex).DownstreamJctIndex).CenterY)
                            GoCurrentPipe.RealLink.AddPoint(LastPosition)
                        Else
                            Dim LastPosition As New PointF(JctObj(PipeObj(PipeIndex).UpstreamJctIndex).CenterX + 128, JctObj(PipeObj(PipeIndex).UpstreamJctIndex).CenterY + 128)
                            GoCurrentPipe.RealLink.AddPoint(LastPosition)
                        End If
                        DiagramWS.GridSnapDrag = GoViewSnapStyle.None
                        DiagramWS.Selection.Clear()
                        ' The new pipe is the only selected object while its data and label are
                        ' set, and the selection is cleared again afterwards.
                        DiagramWS.Selection.Add(GoCurrentPipe)
                        With GoCurrentPipe.AFTPipe
                            ' The whole EPANET length is stored as a single length segment.
                            .AddLengthSegment(EpaPipe.Length, 0)
                            If Unit = EPA_UnitType.Imperial Then
                                .LengthUnits = "feet"
                            Else
                                .LengthUnits = "meters"
                            End If
                            ' The EPANET diameter is stored as the inner diameter, in inches or mm
                            ' depending on the unit system.
                            .ID = EpaPipe.Diameter
                            If Unit = EPA_UnitType.Imperial Then
                                .IDUnits = "inches"
                            Else
                                .IDUnits = "mm"
                            End If
                            .Roughness = EpaPipe.Roughness
                            ' H-W gives Hazen-Williams roughness without units, D-W gives
                            ' Colebrook roughness in feet or mm; any other head-loss model leaves
                            ' the roughness type unchanged.
                            If import.options.HeadLossModel = "H-W" Then
                                .RoughnessType = RoughnessTypeEnum.HAZEN_WILLIAMS
                            ElseIf import.options.HeadLossModel = "D-W" Then
                                .RoughnessType = RoughnessTypeEnum.COLEBROOK
                                If Unit = EPA_UnitType.Imperial Then
                                    .RoughnessUnits = "feet"
                                Else
                                    .RoughnessUnits = "mm"
                                End If
                            End If
                            .Losses = EpaPipe.MinorLoss
                            ' The loss string is built only for a positive minor loss, as four
                            ' colon-separated fields: ToSTR(800), 1, the loss passed through ToSTR
                            ' and CDecimalWrite, and -1.
                            If CSingle(EpaPipe.MinorLoss.ToString(), False, False) > 0 Then
                                Dim prefix As String
                                prefix = ToSTR(800)
                                prefix = prefix + ":1"
                                prefix = prefix + ":" + CDecimalWrite(ToSTR(CSingle(EpaPipe.MinorLoss.ToString(), False, False)))
                                prefix = prefix + ":-1"
                                .PipeLossString = prefix
                            End If
                            .UpdateLabel(True)
                        End With
                        UpdateObjectLabel(GoCurrentPipe)
                        DiagramWS.Selection.Clear()
                        NumPipeImported = NumPipeImported + 1
                        ' Each pipe triggers the same model refresh and view refit as each
                        ' junction, and advances the shared progress total.
                        ModelChangeEffect(-1, True, False)
                        PipeChangeEffect(PipeIndex, True)
                        UpdateSelectionCount(True, True)
                        FORMMenus.DoZoom("Fit", DiagramWS)
                        EPAprogForm.UpdateProgressBar(NumJctImported + NumPipeImported)
                        EPAprogForm.UpdateInfoLabelText("Importing " & NumJctImported + NumPipeImported & " out of " & NumEpaJcts + NumPipes & " EPANET items...")
                    End If
                End If
            Next
        Catch ex As Exception
            ' A pipe error ends the pipe pass, but the summary dialogs below are still shown.
            ShowMessage(ex, Me, "EPANET import encountered an error while placing pipes.")
            EPAprogForm.Close()
        End Try
        EPAprogForm.Close()

        Dim InfoMessage() As String
        ' Messages fill slots 1 to Count and slot 0 stays empty; e.g. 3 corrections give an array
        ' of 5 slots, with 4 passed as the length.
        ReDim InfoMessage(JctCorrections.Count + 1)
        Dim info As New InfoForm
        Dim msgIndex As Integer = 0
        ' Each correction is listed as the original ID followed by the number it was changed to.
        If JctCorrections.Count <> 0 Then
            For Each d As String In JctCorrections.Keys
                msgIndex += 1
                InfoMessage(msgIndex) = d & " was changed to " & JctCorrections(d)
            Next
            With info
                .HideHelp()
                .Text = "Junction ID Changes"
                .LBL_Header.Text = "The following junction IDs were changed due to naming conflicts:"
                .ShowDataWithArray(0, 0, InfoMessage, InfoMessage.Length - 1, True, True)
            End With
            info.StartPosition = FormStartPosition.CenterScreen
            ' The same InfoForm is reused for all three summaries, each shown modally in turn.
            info.ShowDialog(Me)
        End If

        ' The array is resized for the pipe corrections and the message counter restarts at zero.
        ReDim InfoMessage(PipeCorrections.Count + 1)
        msgIndex = 0
        If PipeCorrections.Count <> 0 Then
            For Each d As String In PipeCorrections.Keys
                msgIndex += 1
                InfoMessage(msgIndex) = d & " was changed to " & PipeCorrections(d)
            Next
            With info
                .HideHelp()
                .Text = "Pipe ID Changes"
                .LBL_Header.Text = "The following pipe IDs were changed due to naming conflicts:"
                .ShowDataWithArray(0, 0, InfoMessage, InfoMessage.Length - 1, True, True)
            End With
            info.StartPosition = FormStartPosition.CenterScreen
            info.ShowDialog(Me)
        End If

        ' The warnings are the pipes skipped during the pipe pass for a missing end junction.
        ReDim InfoMessage(responseList.Count + 1)
        msgIndex = 0
        If responseList.Count <> 0 Then
            For Each d As String In responseList
                msgIndex += 1
                InfoMessage(msgIndex) = d
            Next
            With info
                .HideHelp()
                .Text = "EPANET Import Warnings"
                .LBL_Header.Text = "The following non-critical warnings were encountered while importing:"
                .ShowDataWithArray(0, 0, InfoMessage, InfoMessage.Length - 1, True, True)
            End With
            info.StartPosition = FormStartPosition.CenterScreen
            info.ShowDialog(Me)
        End If


    End Sub


End Class
