' Turns parsed PCF, CNF, GIS or EPANET objects into pipes and junctions on the layout, either as
' temporary preview shapes or as committed model objects. With commit off, PlacePipe and
' PlaceJunction only build preview shapes, which are keyed by the object's unique index in
' TempObjects so that SelectTempObject can find them later. Their selection events check or
' uncheck the matching row of grdPCFObjects. With commit on, a real pipe or junction is created
' and filled from the object's properties, which come from the EPANET option block when FormUsage
' is EPA. Each committed object is then added to TempSelectedPipes or TempSelectedJunctions.
Option Strict Off
Option Explicit On

Imports DevExpress.XtraEditors.Filtering
Imports EGIS.ShapeFileLib

Partial Friend Class TransferPipeLayout
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' With Commit off the pipe is only previewed; with it on, a new CPipe is added to PipeObj,
    ''' filled from pobj, and drawn as a diagram link through every point of pobj.
    ''' </summary>
    Friend Sub PlacePipe(ByVal pobj As PCFObject, ByVal SetNotes As Boolean, ByVal Commit As Boolean)

                    Dim index As Integer

        If Commit = False Then

            'Just add a temporary object
            AddPreviewPipe(pobj)
            Exit Sub
        End If

        ' A pipe needs at least two points to draw a link, and this check runs before MaxPipeIndex
        ' is raised, so a rejected object leaves no empty slot in PipeObj.
        If pobj.PCFPoints.Count < 2 Then Exit Sub
        ' The new pipe always goes at the new top index, and ReDim Preserve below grows PipeObj by
        ' one slot to hold it.
        MaxPipeIndex = MaxPipeIndex + 1
        pipeindex = MaxPipeIndex

        Dim NewPipenum As Integer

        Dim startpoint As PointF
        Dim nextpoint As PointF
        Dim LabelString As String
        Dim UnitType As EPA_UnitType
        Dim IndexToUse As Integer = -1
        ' The number found here is used only in the PCF, CNF and GIS branch; EPA pipes take their
        ' number from the file instead.
        NewPipenum = FindAvailPipeNum(IndexToUse)

        ReDim Preserve PipeObj(MaxPipeIndex)
        PipeObj(pipeindex) = New CPipe
        PipeObj(pipeindex).PipeIndex = MaxPipeIndex
        ' Links the pipe's diagram link back to the pipe that owns it, so that later label updates
        ' through GoCurrentPipe.AFTPipe reach this CPipe.
        PipeObj(pipeindex).GoPipe.AFTPipe = PipeObj(MaxPipeIndex)
        FORMWorkspace.DiagramWS.AllowSelect = False
        PipeObj(pipeindex).ScenarioName = ScenarioMgr.CurrentPathName
        ' Diameter and length are copied only when the object carries units for them; otherwise
        ' the new CPipe keeps its own defaults.
        If pobj.PropDiameterUnits <> "" Then
            PipeObj(pipeindex).ID = pobj.PropDiameter
            PipeObj(pipeindex).IDUnits = pobj.PropDiameterUnits
        End If

        If pobj.PropLengthUnits <> "" Then
            PipeObj(pipeindex).LengthUnits = pobj.PropLengthUnits
            ' A single length segment holds the whole length, with a beginning elevation of zero.
            PipeObj(pipeindex).AddLengthSegment(pobj.PropLength, 0)
            PipeObj(pipeindex).BeginElevation = 0.0#
        End If
        ' Notes keep the object's full text dump after RemoveNotesCRLF cleans out the line breaks.
        If SetNotes = True Then
            PipeObj(pipeindex).Notes = RemoveNotesCRLF(pobj.ToString(True), "", True)
        End If
        Select Case FormUsage
            Case FormUsageEnum.FormUsageENumPCF, FormUsageEnum.FormUsageENumCNF, FormUsageEnum.FormUsageENumGIS
                PipeObj(pipeindex).Number = NewPipenum
                PipeObj(pipeindex).Name = ""
            Case FormUsageEnum.FormUsageENumEPA

                ' Pipes whose EPA status is CV skip this block, so they get none of the EPA
                ' length, diameter, roughness or loss values.
                If pobj.EPAPipe.Status <> EPANetFile.EPA_PipeStatus.CV Then
                    ' The unit system of the EPA options decides every unit string below: feet and
                    ' inches for Imperial, meters and mm otherwise.
                    UnitType = EPA_GetUnitType(EPA.EPAInfo.options.Units)
                    LabelString = ""
                    With PipeObj(pipeindex)
                        .ScenarioName = ScenarioMgr.CurrentPathName
                        .Number = pobj.EPAPipe.Number
                        .Name = pobj.EPAPipe.Name
                        With PipeObj(pipeindex)
                            .AddLengthSegment(pobj.EPAPipe.Length, 0)
                            If UnitType = EPA_UnitType.Imperial Then
                                .LengthUnits = "feet"
                            Else
                                .LengthUnits = "meters"
                            End If


                            .ID = pobj.EPAPipe.Diameter
                            If UnitType = EPA_UnitType.Imperial Then
                                .IDUnits = "inches"
                            Else
                                .IDUnits = "mm"
                            End If
                            .Roughness = CSng(pobj.EPAPipe.Roughness)
                            ' Hazen-Williams sets roughness type 3, and Darcy-Weisbach sets type 0
                            ' with a length unit for the roughness; any other head-loss model
                            ' leaves the roughness type as it was.
                            If EPA.EPAInfo.options.HeadLossModel = "H-W" Then
                                .RoughnessType = 3
                            ElseIf EPA.EPAInfo.options.HeadLossModel = "D-W" Then
                                .RoughnessType = 0
                                If UnitType = EPA_UnitType.Imperial Then
                                    .RoughnessUnits = "feet"
                                Else
                                    .RoughnessUnits = "mm"
                                End If
                            End If
                            .Losses = pobj.EPAPipe.MinorLoss

                    'unfortunately we do not know the flow path so we cannot set the loss ratio so we set the loss to be applied from pipe as a string
                    If CSingle(pobj.EPAPipe.MinorLoss.ToString, False, False) > 0 Then
                        LabelString = ToSTR(800)
                        LabelString = LabelString + ":1"
                        LabelString = LabelString + ":" + CDecimalWrite(ToSTR(CSingle(pobj.EPAPipe.MinorLoss.ToString, False, False)))
                        LabelString = LabelString + ":-1"
                        .PipeLossString = LabelString
                    End If

                            .UpdateLabel(True)
                        End With
                    End With
                End If

            Case Else
                'error
        End Select

        ' Every diagram step below works through GoCurrentPipe, so it has to point at the new
        ' pipe's link before the link is added to the document.
        FORMWorkspace.GoCurrentPipe = PipeObj(MaxPipeIndex).GoPipe

        FORMWorkspace.DiagramWS.Document.Add(FORMWorkspace.GoCurrentPipe)
        ' Changes the new link's paint order within the links layer.
        FORMWorkspace.DiagramWS.Document.LinksLayer.MoveBefore(Nothing, FORMWorkspace.GoCurrentPipe)
        ' The first point starts the stroke and the loop adds the rest in order. With three points
        ' the stroke gets item 0 and then items 1 and 2. CheckBounds sees every vertex, so the
        ' bounds cover the whole path.
        startpoint = pobj.PCFPoints.Item(0).pointCartesian
        CType(FORMWorkspace.GoCurrentPipe.RealLink, Northwoods.Go.GoStroke).AddPoint(startpoint)
        CheckBounds(startpoint)
        For index = 1 To pobj.PCFPoints.Count - 1
            nextpoint = pobj.PCFPoints.Item(index).pointCartesian
            CType(FORMWorkspace.GoCurrentPipe.RealLink, Northwoods.Go.GoStroke).AddPoint(nextpoint)
            CheckBounds(nextpoint)
        Next

        FORMWorkspace.GoCurrentPipe.AFTPipe.UpdateLabel(True)

        UpdateObjectLabel(FORMWorkspace.GoCurrentPipe)
        ' The model-wide change is reported first, and then the change for this pipe alone.
        ModelChangeEffect(-1, True, False)

        PipeChangeEffect(pipeindex, True)
        ' Committed pipes are collected so that the batch placed in one import can be handled
        ' together.
        TempSelectedPipes.Add(PipeObj(pipeindex))

    End Sub

    ''' <summary>
    ''' Builds a temporary pipe from the object's 2D points. The pipe is stored both in TempGrp for
    ''' drawing and in TempObjects under the object's unique index for lookup.
    ''' </summary>
    Friend Sub AddPreviewPipe(ByVal pobj As PCFObject)
        Dim TempPpe As TempPipe
        TempPpe = New TempPipe(FormUsage)

        TempPpe.PCFObj = pobj
        TempPpe.SetPoints(pobj.PCFGet2dPointsPoints)

        ' Previews alternate colours so that neighbouring pipes can be told apart: counter values
        ' 0, 2, 4 give blue and 1, 3, 5 give dark orange.
        Select Case pipemod Mod 2
            Case 0
                TempPpe.DefaultColor = Color.Blue
            Case 1
                TempPpe.DefaultColor = Color.DarkOrange

        End Select


        pipemod = pipemod + 1
        TempGrp.PipeObjects.Add(TempPpe)
        TempObjects.Add(pobj.PCFUniqueIndex, TempPpe)


        ' The same handlers serve pipe and junction previews, keeping the grid's check column in
        ' step with the diagram selection.
        AddHandler TempPpe.SelectionGot, AddressOf SelectionGot
        AddHandler TempPpe.SelectionLost, AddressOf SelectionLost
    End Sub

    ''' <summary>
    ''' Grid rows are offset by one from the object's unique index, so index 0 maps to row 1. The
    ''' row is checked, scrolled to the top and made current.
    ''' </summary>
    Friend Sub SelectionGot(ByVal Gobj As Northwoods.Go.GoObject, ByVal Pobj As PCFObject)
        grdPCFObjects.SetCellCheck(Pobj.PCFUniqueIndex + 1, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
        grdPCFObjects.TopRow = Pobj.PCFUniqueIndex + 1
        grdPCFObjects.Row = Pobj.PCFUniqueIndex + 1
        grdPCFObjects.Invalidate()
    End Sub
    ''' <summary>
    ''' Mirrors SelectionGot: it unchecks the same row and still scrolls to it and makes it current.
    ''' </summary>
    Friend Sub SelectionLost(ByVal Gobj As Northwoods.Go.GoObject, ByVal Pobj As PCFObject)
        grdPCFObjects.SetCellCheck(Pobj.PCFUniqueIndex + 1, 0, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
        grdPCFObjects.TopRow = Pobj.PCFUniqueIndex + 1
        grdPCFObjects.Row = Pobj.PCFUniqueIndex + 1
        grdPCFObjects.Invalidate()
    End Sub

    ''' <summary>
    ''' Builds a 32 by 32 temporary junction centred on the object's center point. Its icon comes
    ''' from the toolbox defaults for the junction type and is drawn in light green.
    ''' </summary>
    Friend Sub AddPreviewJunction(ByVal Junctiontype As JunctionTypeEnum, ByVal pobj As PCFObject)
        Dim TempJunction As TempJct
        TempJunction = New TempJct(FormUsage)

        TempJunction.OriginalJunctionType = Junctiontype
        TempJunction.PCFObj = pobj
        TempJunction.Size = New SizeF(32, 32)
        TempJunction.Center = pobj.PCFPointCenter.pointCartesian
        ' The type value 999 gets no image, because the icon lookup below indexes ToolboxData by
        ' the type.
        If Junctiontype = 999 Then

            TempJunction.Image = Nothing
        Else
            TempJunction.Image = GetJunctionIcon(Junctiontype, ToolboxData(Junctiontype).UserDefaultIcon, ToolboxData(Junctiontype).UserDefaultRotation, Color.LightGreen, False)
        End If
        TempGrp.JctObjects.Add(TempJunction)
        TempObjects.Add(pobj.PCFUniqueIndex, TempJunction)
        AddHandler TempJunction.SelectionGot, AddressOf SelectionGot
        AddHandler TempJunction.SelectionLost, AddressOf SelectionLost
    End Sub

    ''' <summary>
    ''' Looks up a preview by unique index. An unknown index does nothing, and an object that is
    ''' already selected is not added a second time.
    ''' </summary>
    Public Sub SelectTempObject(ByVal index As Integer)
        If TempObjects.ContainsKey(index) Then
            If FORMWorkspace.DiagramWS.Selection.Contains(TempObjects.Item(index)) = False Then
                FORMWorkspace.DiagramWS.Selection.Add(TempObjects.Item(index))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Places junction using PCF file object
    ''' </summary>
    ''' <param name="Junctiontype">the type of junction</param>
    ''' <param name="pObj">a PCF object that holds the junction data for placement</param>
    ''' <param name="SetNotes">sets the notes using pipe object in PCF file</param>
    ''' <param name="commit">PLacement using PCFObject of temp object</param>
    ''' <remarks></remarks>
    Friend Sub PlaceJunction(ByVal Junctiontype As GlobalMod.JunctionTypeEnum, ByVal pObj As PCFObject, ByVal SetNotes As Boolean, ByVal commit As Boolean)
        ' With commit off only a preview is made. Otherwise an EMPTY type or an empty center point
        ' returns before any junction is created.
        Dim point As PointF
        If commit = False Then
            'Just add a temporary object
            AddPreviewJunction(Junctiontype, pObj)


            Exit Sub
        End If

        If Junctiontype = JunctionTypeEnum.EMPTY Then Exit Sub
        point = pObj.PCFPointCenter.pointCartesian

        ' PointF.IsEmpty is true when both coordinates are zero, so an object centred exactly at
        ' the origin places nothing.
        If point.IsEmpty Then Exit Sub


        ' The drag-end handler creates the junction. The code below reads the new junction as the
        ' last element of JctObj, so it relies on this call having appended it.
        FORMWorkspace.JunctionDragEnd(Junctiontype, point.X, point.Y, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")

        If SetNotes = True Then
            JctObj(JctObj.Length - 1).Notes = RemoveNotesCRLF(pObj.ToString(True), "", True)

        End If
        Select Case FormUsage
            Case FormUsageEnum.FormUsageENumPCF, FormUsageEnum.FormUsageENumCNF, FormUsageEnum.FormUsageENumGIS

                ' An elevation is copied only when the object gives units for it.
                If pObj.PropElevationUnits <> "" Then
                    JctObj(JctObj.Length - 1).ElevationUnits = pObj.PropElevationUnits
                    JctObj(JctObj.Length - 1).Elevation = pObj.PropElevationIn
                    ' A second elevation is used only when the outlet elevation differs from the
                    ' inlet and is not zero. For example, an inlet of 10 and an outlet of 12 sets
                    ' both values, while an inlet of 10 and an outlet of 0 keeps only the 10.
                    If pObj.PropElevationIn = pObj.PropElevationOut Or pObj.PropElevationOut = 0 Then Exit Select
                    JctObj(JctObj.Length - 1).SecondElevationUsed = True

                    JctObj(JctObj.Length - 1).ElevationOut = pObj.PropElevationOut


                End If
                'setting notes with entire PCFObject Although this not very efficient may prove useful in future
            Case FormUsageEnum.FormUsageENumEPA
                'Sets various values for the selected junction type
                Dim UnitType As EPA_UnitType
                UnitType = EPA_GetUnitType(EPA.EPAInfo.options.Units)
                With JctObj(JctObj.Length - 1)
                    .Name = pObj.EPAJct.Name
                    .Number = pObj.EPAJct.Number

                    ' EPA junctions carry both a name and a number from the file, so the display
                    ' mode is set to show them.
                    .ShowNameNum = 1

                    ' Elevation is copied only when junction data is present; the type branches
                    ' below may set it again from their own records.
                    If pObj.EPAJct.jct Is Nothing Then


                    Else


                        .Elevation = CSng(pObj.EPAJct.jct.Elevation)
                        If UnitType = EPA_UnitType.Imperial Then
                            .ElevationUnits = "feet"
                        Else
                            .ElevationUnits = "meters"
                        End If


                    End If

                    Select Case pObj.EPAJct.Type
                        Case EPANetFile.EPA_JunctionTypes.Jct
                            ' Junctions named Heat Exchanger skip the elevation and demand copy.
                            If pObj.EPAJct.Name <> "Heat Exchanger" Then 'heat exchanger
                                .Elevation = CSng(pObj.EPAJct.jct.Elevation)
                                If UnitType = EPA_UnitType.Imperial Then
                                    .ElevationUnits = "feet"
                                Else
                                    .ElevationUnits = "meters"
                                End If
                                ' The base demand becomes a known water flow only when the chosen
                                ' type is FLOW_KNOWN.
                                If Junctiontype = JunctionTypeEnum.FLOW_KNOWN Then
                                    .JFlowKnown.FlowType = 0


                                    .JFlowKnown.Flow = CSng(pObj.EPAJct.jct.BaseDemand)


                                    .JFlowKnown.FluidName = "water"
                                    Select Case EPA.EPAInfo.options.Units
                                        Case "GPM"
                                            .JFlowKnown.FlowUnits = "gal/min"
                                        Case "MGD"
                                            ' Million-gallon units are scaled to plain gallons:
                                            ' 0.5 MGD becomes 500000 gal/day.
                                            .JFlowKnown.Flow = .JFlowKnown.Flow * 1000000.0#
                                            .JFlowKnown.FlowUnits = "gal/day"

                                        Case "IMGD"
                                            'dont know this unit option


                                        Case "AFD"
                                            .JFlowKnown.FlowUnits = "acre-ft/day"
                                        Case "LPS"
                                            .JFlowKnown.FlowUnits = "liter/sec"
                                        Case "LPM"
                                            .JFlowKnown.FlowUnits = "liter/min"
                                        Case "MLD"
                                            ' Megaliters are scaled to cubic meters: 2 MLD becomes
                                            ' 2000 m3/day.
                                            .JFlowKnown.Flow = .JFlowKnown.Flow * 1000.0#
                                            .JFlowKnown.FlowUnits = "m3/day"
                                        Case "CMH"
                                            .JFlowKnown.FlowUnits = "m3/hr"
                                    End Select

                                End If
                            End If
                        ' An emitter becomes a spray junction whose loss value is the EPA flow
                        ' coefficient, with loss type 1. Its flow units follow the same unit table
                        ' and scaling as known flow.
                        Case EPANetFile.EPA_JunctionTypes.Emitter

                            .Elevation = CSng(pObj.EPAJct.jct.Elevation)
                            If UnitType = EPA_UnitType.Imperial Then
                                .ElevationUnits = "feet"
                            Else
                                .ElevationUnits = "meters"
                            End If
                            .JSpray.LossValue = CSng(pObj.EPAJct.emitter.FlowCoefficient)
                            .JSpray.LossType = 1
                            Select Case EPA.EPAInfo.options.Units
                                Case "GPM"
                                    .JSpray.FlowUnits = "gal/min"
                                Case "MGD"
                                    .JSpray.LossValue = .JSpray.LossValue * 1000000.0#
                                    .JSpray.FlowUnits = "gal/day"
                                Case "IMGD"

                                'dont know what this is cfs maybe cm3 per ?
                                Case "AFD"
                                    .JSpray.FlowUnits = "acre-ft/day"
                                Case "LPS"
                                    .JSpray.FlowUnits = "liter/sec"
                                Case "LPM"
                                    .JSpray.FlowUnits = "liter/min"
                                Case "MLD"
                                    .JSpray.LossValue = .JSpray.LossValue * 1000.0#
                                    .JSpray.FlowUnits = "m3/day"
                                Case "CMH"
                                    .JSpray.FlowUnits = "m3/hr"
                            End Select
                            If UnitType = EPA_UnitType.Imperial Then
                                .JSpray.PressureUnits = "psid"
                            Else

                                .JSpray.PressureUnits = "m H2O std."
                            End If
                        ' A reservoir becomes tank type 0, open to 1 atm at the surface, with the
                        ' reservoir head as its liquid elevation.
                        Case EPANetFile.EPA_JunctionTypes.Reservoir
                    'sets surface pressure as 1 atm and liquid elevation to the reservoir head
                    .JTank.TankType = 0
                            .JTank.SurfacePressure = 1
                            .JTank.SurfacePressureUnits = "atm"
                            .JTank.LiquidElevation = CSng(pObj.EPAJct.reservoir.Head)

                            If UnitType = EPA_UnitType.Imperial Then
                                .JTank.LiquidElevationUnits = "feet"
                                .ElevationUnits = "feet"
                                .JTank.DepthUnits = "feet"
                            Else
                                .JTank.LiquidElevationUnits = "meters"
                                .ElevationUnits = "meters"
                                .JTank.DepthUnits = "meters"
                            End If

                        ' An EPA tank becomes tank type 1. Its bottom elevation, liquid level,
                        ' area and height are all taken in the file's length units.
                        Case EPANetFile.EPA_JunctionTypes.Tank
                            .JTank.TankType = 1

                            .JTank.TankElevationBottom = CSng(pObj.EPAJct.tank.BottomElevation)
                            If UnitType = EPA_UnitType.Imperial Then
                                .JTank.TankElevationBottomUnits = "feet"

                            Else
                                .JTank.TankElevationBottomUnits = "meters"
                            End If

                            .JTank.LiquidSurfaceType = 0

                            ' Liquid elevation is the bottom elevation plus the initial level: a
                            ' bottom of 100 with an initial level of 12 gives 112.
                            .JTank.LiquidElevation = CSng(pObj.EPAJct.tank.InitWaterLvl + pObj.EPAJct.tank.BottomElevation)
                            If UnitType = EPA_UnitType.Imperial Then
                                .JTank.LiquidElevationUnits = "feet"
                                .ElevationUnits = "feet"

                            Else
                                .JTank.LiquidElevationUnits = "meters"
                                .ElevationUnits = "meters"
                            End If
                            ' With no volume curve, the area is that of a circle of the tank
                            ' diameter: a diameter of 10 gives 10 × 10 × 3.1415927 / 4, about
                            ' 78.54 square units.
                            If pObj.EPAJct.tank.CurveID.Length = 0 Then
                                .JTank.UseTankVolumeData = 0
                                .JTank.TankArea = CSng(pObj.EPAJct.tank.Diameter * pObj.EPAJct.tank.Diameter * 3.1415927 / 4.0#)
                                If UnitType = EPA_UnitType.Imperial Then
                                    .JTank.TankAreaUnits = "feet2"

                                Else
                                    .JTank.TankAreaUnits = "meters2"
                                End If
                            Else
                                .JTank.UseTankVolumeData = 1
                                Dim c As EPANetFile.EPA_Curve
                                c = GetCurveFromNumber(pObj.EPAJct.tank.CurveID, EPA.EPAInfo.GetCurves)
                            End If

                            ' The tank height is taken from the maximum water level.
                            .JTank.TankHeight = CSng(pObj.EPAJct.tank.MaxWaterLvl)
                            If UnitType = EPA_UnitType.Imperial Then
                                .JTank.TankHeightUnits = "feet"

                            Else
                                .JTank.TankHeightUnits = "meters"
                            End If

                            If UnitType = EPA_UnitType.Imperial Then


                                .JTank.SurfacePressureUnits = "ft. H2O std."
                            Else
                                .JTank.SurfacePressureUnits = "m H2O std."

                            End If

                        ' A pump gets its elevation here. It gets a configuration only when its
                        ' curve ID resolves to a curve; otherwise the pump keeps its defaults.
                        Case EPANetFile.EPA_JunctionTypes.Pump

                            .Elevation = CSng(pObj.EPAJct.pump.Elevation)
                            If UnitType = EPA_UnitType.Imperial Then
                                .ElevationUnits = "feet"
                            Else
                                .ElevationUnits = "meters"
                            End If
                            Dim c As EPANetFile.EPA_Curve

                            c = GetCurveFromNumber(pObj.EPAJct.pump.CurveID, EPA.EPAInfo.GetCurves)
                            If c Is Nothing Then
                            Else
                                ' The configuration is created first so that config 1 exists
                                ' before CurrentConfig points at it, and curve fit type 2 is set
                                ' on that config.
                                JctObj(MaxJctIndex).JPump.PumpCategory = 0
                                JctObj(MaxJctIndex).JPump.PumpType = 0
                                JctObj(MaxJctIndex).JPump.AddPumpConfig()
                                JctObj(MaxJctIndex).JPump.CurrentConfig = 1

                                JctObj(MaxJctIndex).JPump.PumpConfig(JctObj(MaxJctIndex).JPump.CurrentConfig).CurveFitType = 2
                                JctObj(MaxJctIndex).JPump.FlowType = 0
                                JctObj(MaxJctIndex).JPump.PressureType = 0
                                Select Case EPA.EPAInfo.options.Units

                                    Case "GPM"
                                        .JPump.FlowUnits = "gal/min"
                                    Case "MGD"
                                        .JPump.FlowUnits = "gal/day"
                                    Case "IMGD"
                                        'dont know this unit option


                                        If UnitType = EPA_UnitType.Imperial Then
                                            .JPump.FlowUnits = "gal/min"


                                        Else
                                            .JPump.FlowUnits = "m3/hr"
                                        End If

                                    Case "AFD"
                                        .JPump.FlowUnits = "acre-ft/day"
                                    Case "LPS"
                                        .JPump.FlowUnits = "liter/sec"
                                    Case "LPM"
                                        .JPump.FlowUnits = "liter/min"
                                    Case "MLD"
                                        If UnitType = EPA_UnitType.Imperial Then
                                            .JPump.FlowUnits = "gal/min"
                                        Else
                                            .JPump.FlowUnits = "m3/hr"
                                        End If
                                    Case "CMH"
                                        .JPump.FlowUnits = "m3/hr"


                                End Select


                                ' The curve points go into a new raw data set under a fresh
                                ' reference: three Y groups are set up and each X and Y pair is
                                ' added in order. The reference is then registered against this
                                ' junction's number and the current scenario, and stored in the
                                ' pump config. The loop walks XValues, so YValues needs at least
                                ' as many entries.
                                Dim NewRef As String
                                NewRef = RawDataManager.GetNextRawDataRef
                                Dim ind As Integer
                                ind = RawDataManager.CreateRawDataSet(NewRef)

                                With RawDataManager.Item(ind)
                                    .ResetNumYGroups(3)
                                End With
                                For i = 0 To c.XValues.Length - 1
                                    With RawDataManager.Item(ind)
                                        .AddXYData(c.XValues(i), c.YValues(i), 1, 0, False)
                                    End With
                                Next
                                RawDataManager.AddRawDataReference(NewRef, .Number, ScenarioMgr.CurrentNumber, 1)
                                JctObj(MaxJctIndex).JPump.PumpConfig(JctObj(MaxJctIndex).JPump.CurrentConfig).RawDataFileName = NewRef
                            End If
                        Case EPANetFile.EPA_JunctionTypes.Valve

                            .Elevation = CSng(pObj.EPAJct.valve.Elevation)
                            If UnitType = EPA_UnitType.Imperial Then
                                .ElevationUnits = "feet"

                            Else
                                .ElevationUnits = "meters"
                            End If

                            ' An EPA valve is mapped by the junction type chosen for it: a plain
                            ' valve and a check valve take the setting as a loss value, and a
                            ' control valve takes it as its control value.
                            Select Case Junctiontype

                                Case GlobalMod.JunctionTypeEnum.VALVE 'the sub junction will be identified by the associated fitting
                                    .JValve.LossType = 0
                                    .JValve.LossValueUser = CSng(pObj.EPAJct.valve.ValveSetting)

                    'IF EPA ValveType at some point could be shut off then type 7

                    Case GlobalMod.JunctionTypeEnum.CONTROL_VALVE
                                    .JControlValve.ControlValue = CSng(pObj.EPAJct.valve.ValveSetting)

                                    ' FCV objects become valve type 2 (flow), PSV objects become
                                    ' type 1, and every other control valve becomes type 0.
                                    If pObj.PCFObjectType = PCFObjectTypeEnum.ControlValveFCV Then
                                        .JControlValve.ValveType = 2
                                    ElseIf pObj.PCFObjectType = PCFObjectTypeEnum.ControlValvePSV Then
                                        .JControlValve.ValveType = 1
                                    Else
                                        .JControlValve.ValveType = 0
                                    End If
                                    ' A pressure setting is in psi, or in meters of water in SI units.
                                    If .JControlValve.ValveType <> 2 Then
                                        ' Types 0 and 1 hold a pressure setting, so their units
                                        ' are psig in Imperial or meters of water otherwise.
                                        .JControlValve.ControlUnits = If(UnitType = EPA_UnitType.Imperial, "psig", "m H2O std.")
                                    Else
                                        ' A flow setting is a volumetric flow (control type 0, as the window reads it) in the file's flow units.
                                        .JControlValve.ControlType = 0
                                        Select Case EPA.EPAInfo.options.Units
                                            Case "GPM" : .JControlValve.ControlUnits = "gal/min"
                                            Case "LPS" : .JControlValve.ControlUnits = "liter/sec"
                                            Case "LPM" : .JControlValve.ControlUnits = "liter/min"
                                            Case "CMH" : .JControlValve.ControlUnits = "m3/hr"
                                            Case "CMD" : .JControlValve.ControlUnits = "m3/day"
                                            Case "AFD" : .JControlValve.ControlUnits = "acre-ft/day"
                                        End Select
                                    End If

                                Case GlobalMod.JunctionTypeEnum.RELIEF_VALVE


                Case GlobalMod.JunctionTypeEnum.CHECK_VALVE
                                    .JCheckValve.LossValueUser = CSng(pObj.EPAJct.valve.ValveSetting)


                            End Select


                    End Select
                End With
            Case Else
                'error


        End Select



        ' Updates for the whole model come before those for the new junction, and then the model
        ' status is set.
        ModelChangeEffect(-1, True, False)


        JctChangeEffect(MaxJctIndex, True)
        SetModelStatus(False, False, True)

        ' Committed junctions are gathered alongside the committed pipes from the same placement
        ' pass.
        TempSelectedJunctions.Add(JctObj(MaxJctIndex))

    End Sub

    ''' <summary>
    ''' The import button always calls Import with True.
    ''' </summary>
    Private Sub btn_Import_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Import.Click
        '''''''Open File for import

        Import(True)

    End Sub


End Class
