' Builds an EPANET network description from the model's pipe and junction arrays and writes it to
' an open file number. Export makes passes in a fixed order. It first counts roughness types to
' pick one friction method, then adds plain pipes with their bends. It then turns each device
' junction (pump, valve, source, sink) into EPANET nodes and links, and finally adds reservoirs,
' tanks, coordinates, emitters and options before printing. A device becomes a link between two
' generated "Bookend" junctions made by AddUpstreamBookend and AddDownstreamBookend, which share a
' ByRef node counter with Export so the link built between them can name both ends. Problems
' either produce a message and a placeholder node or abort the whole export through one catch
' block.
Imports System.IO
Imports ArrowGlobal.Number_Precision
Imports ArrowGlobal

Partial Friend Class EPANetFile


#Region "   Export   "


    Friend Sub Export(ByVal file As Integer)
        ' Cleared first so that the success check at the end reflects only what was added to
        ' Errortext during this run.
        Errortext = ""

        Dim PPV As Integer
        Dim PV As String
        Dim PH As Double
        Dim exporter As New EPA_Info
        Dim index As Integer
        Dim VertexIndex As Integer
        Dim isvertical, ishorizontal As Boolean
        Dim k As Integer
        ' Shared by the junction pass: device links and bookend nodes take numbers from counters
        ' seeded here, not from the model objects.
        Dim nextJunctionNumber As Integer = WORKMOD.FindAvailJctNum(-1)
        Dim nextPipeNumber As Integer
        Dim NextAvailValveNumber As Integer
        Dim p As CPipe
        Dim VVV As Double
        Dim FrictionMethod As String
        Dim ValveType As EPA_ValveTypes
        Dim PipeLength, PipeDia, LossCoeff As Double
        Dim Xmax, Ymax As Double

        ' Bookend node numbers start at the sum of the next free junction number and the next free
        ' pipe number. Device links take IDs from NextAvailValveNumber, which starts at the plain
        ' next free pipe number. With 51 and 80 returned, bookends start at 131 and device links
        ' at 80.
        nextPipeNumber = nextJunctionNumber + WORKMOD.FindAvailPipeNum(-1)
        NextAvailValveNumber = WORKMOD.FindAvailPipeNum(-1)
        ' Xmax and Ymax centre every exported coordinate: x becomes X - Xmax/2 and y becomes -Y +
        ' Ymax/2, which also flips the screen's downward Y. With Xmax 1000 and Ymax 800, a point
        ' at (600, 200) is written as (100, 200).
        Xmax = GetMaxX()
        Ymax = GetMaxY()
        Dim frictionModelUsageCounts As New Dictionary(Of frictionModels, Integer)
        Try
            'ZZ Calculate number of pipes with absolute and HW friction roughness coefficients
            frictionModelUsageCounts.Add(frictionModels.frictionAbsolute, 0)
            ' Only these two keys are read or incremented below; other roughness types are not
            ' counted.
            frictionModelUsageCounts.Add(frictionModels.frictionHW, 0)
            For index = 1 To (PipeObj.Length - 1)
                If PipeObj(index) Is Nothing Then Continue For
                Select Case PipeObj(index).RoughnessType
                    Case pipeMod.roughnessTypes.ROUGHNESS_D_W ' For absolute roughness values
                        frictionModelUsageCounts(frictionModels.frictionAbsolute) += 1
                    Case pipeMod.roughnessTypes.ROUGHNESS_H_W ' For Hazen Williams roughness values
                        frictionModelUsageCounts(frictionModels.frictionHW) += 1
                End Select
            Next

            ' The warning is informational only. Export continues and each pipe is written with
            ' its own roughness value under the single friction method chosen below.
            If frictionModelUsageCounts(frictionModels.frictionAbsolute) <> 0 And frictionModelUsageCounts(frictionModels.frictionHW) <> 0 Then
                ShowMessage("Warning - " & frictionModelUsageCounts(frictionModels.frictionAbsolute) & " pipes with Absolute roughness and " & frictionModelUsageCounts(frictionModels.frictionHW) & " pipes with Hazen-Williams roughness. Continuing export...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If


            'ZZ Go through pipes once as it creates and connects pipes and nodes. 
            If frictionModelUsageCounts(frictionModels.frictionAbsolute) > frictionModelUsageCounts(frictionModels.frictionHW) Then
                ' The majority wins, and a tie, including zero of each, falls to D-W. With 7
                ' absolute and 3 Hazen-Williams pipes the file declares D-W.
                FrictionMethod = "D-W"
            ElseIf frictionModelUsageCounts(frictionModels.frictionHW) > frictionModelUsageCounts(frictionModels.frictionAbsolute) Then
                FrictionMethod = "H-W"
            Else
                FrictionMethod = "D-W" 'If equal, then use Absolute
            End If

            ' Pipes are written before any device node exists, with their end nodes taken from the
            ' model junctions. Device handling later redirects the pipe ends that touch a device
            ' to the generated bookends.
            For index = 1 To (PipeObj.Length - 1)
                p = PipeObj(index)
                If p Is Nothing = False Then
                    'this flow meter forces a null pipe object in PipeObj
                    'to preserve the count, so skip these objects entirely.    
                    If p.DownstreamJctIndex = 0 Then
                        ' Either missing end throws, which jumps to the catch block and abandons
                        ' the whole export, not just this pipe.
                        Throw New Exception("Export Error  - Pipe " & p.Number & " is not connected to a downstream junction.")
                    End If
                    If p.UpstreamJctIndex = 0 Then
                        Throw New Exception("Export Error  - Pipe " & p.Number & " is not connected to an upstream junction.")
                    End If

                    ' Length goes to feet and diameter to inches (feet times 12), each rounded to
                    ' 4 places, so a 0.5 ft ID is written as 6.
                    PipeLength = System.Math.Round(p.LengthTotal * Convert_To_Feet(p.LengthUnits), 4)
                    PipeDia = System.Math.Round(p.ID * Convert_To_Feet(p.IDUnits) * 12, 4)
                    ' Darcy-Weisbach roughness is a length and is converted to feet; the
                    ' Hazen-Williams value is passed unchanged.
                    If p.RoughnessType = pipeMod.roughnessTypes.ROUGHNESS_D_W Then
                        LossCoeff = System.Math.Round(p.Roughness * Convert_To_Feet(p.RoughnessUnits), 4)
                    Else
                        LossCoeff = p.Roughness
                    End If

                    VVV = p.Losses

                    ' Pipes touching a model junction already named as a bookend are not written
                    ' here, and none of their vertices are either. These literal names must match
                    ' those used by the bookend methods below.
                    If JctObj(p.DownstreamJctIndex).Name <> "Bookend(downstream)" And JctObj(p.UpstreamJctIndex).Name <> "Bookend(upstream)" Then
                        'create the pipe and potentially connecting node
                        exporter.AddPipe(p.Number,
                                     JctObj(p.UpstreamJctIndex).Number,
                                     JctObj(p.DownstreamJctIndex).Number,
                                     PipeLength,
                                     PipeDia,
                                     LossCoeff,
                                     VVV,
                                     EPA_PipeStatus.OPEN,
                                     False,
                                     False,
                                     "",
                                     "",
                                     "",
                                     "")

                        ' The loop skips vertex 1 and vertex NumVerticies, so a pipe with 4
                        ' vertices adds vertices 2 and 3, each centred and Y-flipped like the
                        ' nodes.
                        If p.NumVerticies > 2 Then
                            For VertexIndex = 2 To p.NumVerticies - 1
                                exporter.AddVertex(p.Number, p.Xwksp(VertexIndex) - Xmax / 2.0, -p.Ywksp(VertexIndex) + Ymax / 2.0)
                            Next
                        End If
                    End If
                End If
            Next index
            'ZZ Go through junctions to create nodes where appropriate and connect to pipes 
            For index = 1 To (JctObj.Length - 1)
                Dim j As CJctCommon
                ' JctType is read before any Nothing test, so this loop expects every slot from 1
                ' upward to hold a junction.
                j = JctObj(index)

                ' The range test picks device and boundary types, and any other junction falls to
                ' the plain-junction branch at the end. Types inside the ranges that no branch
                ' below handles, such as 2 or 12, add no node in this loop.
                If (j.JctType >= 2 And j.JctType <= 4) Or (j.JctType >= 8 And j.JctType <= 10) Or (j.JctType >= 12 And j.JctType <= 14) Or (j.JctType >= 17 And j.JctType <= 19) Or j.JctType >= 21 Then
                    ' Flowmeter types get a message and a placeholder junction with zero elevation
                    ' and zero demand under their own number.
                    If j.JctType = 13 Or j.JctType = 14 Or j.JctType = 18 Or j.JctType = 19 Or j.JctType = 27 Or j.JctType = 28 Then
                        'Flowmeter
                        ShowMsg("Export Error  - " & j.Name & " is not supported by EPANET")
                        exporter.AddJct(j.Name, j.Number, 0.0, 0.0, 0, "")
                    End If

                    If j.JctType = 8 Or j.JctType = 9 Or j.JctType = 10 Or j.JctType = 17 Or j.JctType = 21 Then
                        ' Orientation is judged against vertex NumVerticies - 1 of the upstream
                        ' pipe. Equal Y sets ishorizontal False and equal X sets it True. Only
                        ' ishorizontal reaches the bookend methods, as their isVertical. Equal X
                        ' therefore puts the bookends 32 units above and below the device, and any
                        ' other case puts them 32 units left and right.
                        If j.CenterY - PipeObj(j.GetUpstreamPipeIndex).Ywksp(PipeObj(j.GetUpstreamPipeIndex).NumVerticies - 1) = 0 Then
                            isvertical = True
                            ishorizontal = False
                        ElseIf j.CenterX - PipeObj(j.GetUpstreamPipeIndex).Xwksp(PipeObj(j.GetUpstreamPipeIndex).NumVerticies - 1) = 0 Then
                            isvertical = False
                            ishorizontal = True
                        Else
                            isvertical = False
                            ishorizontal = False
                        End If

                    End If

                    ' Elevation is converted to feet, but the known flow becomes the demand
                    ' without conversion.
                    If j.JctType = 3 Then
                        'Source: a junction with its flow as the demand, as the import reads it
                        exporter.AddJct(j.Name, j.Number, System.Math.Round(j.Elevation * Convert_To_Feet(j.ElevationUnits), 2), j.JFlowKnown.Flow, 0, "")
                    End If
                    ' The known pressure is used directly as reservoir head, with no unit
                    ' conversion, unlike the tank reservoirs below.
                    If j.JctType = 4 Then
                        'Sink
                        exporter.AddReservoir(j.Number, j.JPresKnown.Pressure, 0)
                    End If

                    If j.JctType = 17 Then
                        ' The upstream bookend must be made first. It takes number nextPipeNumber
                        ' and advances the counter, so nextPipeNumber - 1 below names it, and
                        ' nextPipeNumber names the downstream bookend that AddDownstreamBookend
                        ' creates afterwards.
                        AddUpstreamBookend(j, ishorizontal, nextPipeNumber, exporter, Xmax, Ymax)

                        'Pump
                        If j.JPump.PumpType = 0 Then
                            'Variable Speed
                            If Not (j.JPump.CurrentConfig = Nothing) Then
                                PPV = j.JPump.CurrentConfig
                                PV = j.JPump.PumpConfig(PPV).RawDataFileName

                                ' k labels curves across the whole export and is also advanced for
                                ' tank volume curves, so each curve gets a distinct ID, starting
                                ' at "1".
                                k = k + 1

                                ' The pump curve data set is located by the raw data file name of
                                ' the current configuration.
                                exporter.AddPumpCurveExport(COMPDATA.RawDataManager.GetDataSetIndex(PV), CStr(k))
                                ' When the model already ends the device at a downstream bookend,
                                ' the pump keeps the device's own number and joins the existing
                                ' end junctions. Otherwise it takes the next link ID and joins the
                                ' generated bookends.
                                If JctObj(PipeObj(j.GetDownstreamPipeIndex).DownstreamJctIndex).Name = "Bookend(downstream)" Then
                                    exporter.AddPump(j.Number, JctObj(PipeObj(j.GetUpstreamPipeIndex).UpstreamJctIndex).Number, JctObj(PipeObj(j.GetDownstreamPipeIndex).DownstreamJctIndex).Number, CStr(k), "", "", "")
                                Else

                                    exporter.AddPump(NextAvailValveNumber, nextPipeNumber - 1, nextPipeNumber, CStr(k), "", "", "")
                                    NextAvailValveNumber = NextAvailValveNumber + 1
                                End If
                            Else
                                ' Without a curve the pump is still written, with an empty curve
                                ' ID.
                                ShowMessage("Caution: No pump curve given for pump " & j.Number & "... Continuing export.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                                If JctObj(PipeObj(j.GetDownstreamPipeIndex).DownstreamJctIndex).Name = "Bookend(downstream)" Then
                                    exporter.AddPump(j.Number, JctObj(PipeObj(j.GetUpstreamPipeIndex).UpstreamJctIndex).Number, JctObj(PipeObj(j.GetDownstreamPipeIndex).DownstreamJctIndex).Number, "", "", "", "")
                                Else
                                    exporter.AddPump(NextAvailValveNumber, nextPipeNumber - 1, nextPipeNumber, "", "", "", "")
                                    NextAvailValveNumber = NextAvailValveNumber + 1
                                End If
                            End If

                        Else
                            'Fixed Pump Model
                            ShowMsg("Export Error  - Fixed pump models are not supported by EPANET")
                            ' A fixed pump gets a placeholder node, yet bookends are still created
                            ' on both sides of it.
                            exporter.AddJct(j.Name, j.Number, 0.0, 0.0, 0, "")
                        End If

                        AddDownstreamBookend(j, ishorizontal, nextPipeNumber, exporter, Xmax, Ymax)
                    ElseIf j.JctType = 8 Then
                        'TC Valve
                        AddUpstreamBookend(j, ishorizontal, nextPipeNumber, exporter, Xmax, Ymax)

                        ' TCV diameter comes from the upstream pipe, in inches to 4 places, and
                        ' the user loss value is used as the setting without conversion.
                        PipeDia = System.Math.Round(PipeObj(j.GetUpstreamPipeIndex).ID * Convert_To_Feet(PipeObj(j.GetUpstreamPipeIndex).IDUnits) * 12, 4)
                        LossCoeff = j.JValve.LossValueUser

                        If JctObj(PipeObj(j.GetDownstreamPipeIndex).DownstreamJctIndex).Name = "Bookend(downstream)" Then
                            exporter.AddValve(j.Number, JctObj(PipeObj(j.GetUpstreamPipeIndex).UpstreamJctIndex).Number, JctObj(PipeObj(j.GetDownstreamPipeIndex).DownstreamJctIndex).Number, PipeDia, LossCoeff, EPA_ValveTypes.TCV, "", "", "")
                        Else

                            exporter.AddValve(NextAvailValveNumber, nextPipeNumber - 1, nextPipeNumber, PipeDia, LossCoeff, EPA_ValveTypes.TCV, "", "", "")
                            NextAvailValveNumber = NextAvailValveNumber + 1
                        End If

                        AddDownstreamBookend(j, ishorizontal, nextPipeNumber, exporter, Xmax, Ymax)
                    ElseIf j.JctType = 9 Then
                        'Control Valve
                        Select Case j.JControlValve.ValveType
                            Case j.JControlValve.ControlValveTypes.Cont_PRV
                                ' The EPANET valve type follows the control type; Cont_PSOV is
                                ' written as an FCV.
                                ValveType = EPA_ValveTypes.PRV

                            Case j.JControlValve.ControlValveTypes.Cont_PSV
                                ValveType = EPA_ValveTypes.PSV

                            Case j.JControlValve.ControlValveTypes.Cont_PSOV
                                ValveType = EPA_ValveTypes.FCV

                            Case j.JControlValve.ControlValveTypes.Cont_DPV
                                ShowMsg("Export Error  - Constant Pressure Drop Valve is not supported by EPANET")
                                ' This type gets only a placeholder node, and the test below then
                                ' skips bookends and the valve link for it.
                                exporter.AddJct(j.Name, j.Number, 0.0, 0.0, 0, "")
                        End Select

                        If j.JControlValve.ValveType <> j.JControlValve.ControlValveTypes.Cont_DPV Then
                            AddUpstreamBookend(j, ishorizontal, nextPipeNumber, exporter, Xmax, Ymax)

                            ' Diameter is rounded to 2 places here, not 4 as for the TCV, and the
                            ' control value is passed unconverted as the setting.
                            PipeDia = System.Math.Round(PipeObj(j.GetUpstreamPipeIndex).ID * Convert_To_Feet(PipeObj(j.GetUpstreamPipeIndex).IDUnits) * 12, 2)

                            LossCoeff = j.JControlValve.ControlValue

                            If JctObj(PipeObj(j.GetDownstreamPipeIndex).DownstreamJctIndex).Name = "Bookend(downstream)" Then
                                exporter.AddValve(j.Number, JctObj(PipeObj(j.GetUpstreamPipeIndex).UpstreamJctIndex).Number, JctObj(PipeObj(j.GetDownstreamPipeIndex).DownstreamJctIndex).Number, PipeDia, LossCoeff, ValveType, "", "", "")
                            Else

                                exporter.AddValve(NextAvailValveNumber, nextPipeNumber - 1, nextPipeNumber, PipeDia, LossCoeff, ValveType, "", "", "")
                                NextAvailValveNumber = NextAvailValveNumber + 1
                            End If

                            AddDownstreamBookend(j, ishorizontal, nextPipeNumber, exporter, Xmax, Ymax)
                        End If
                    ElseIf j.JctType = 10 Then
                        'Check Valve
                        AddUpstreamBookend(j, ishorizontal, nextPipeNumber, exporter, Xmax, Ymax)

                        ' The check valve becomes a pipe of length 1 with CV status. It carries
                        ' the upstream pipe's diameter, roughness (converted as in the pipe loop)
                        ' and minor loss.
                        PipeDia = System.Math.Round(PipeObj(j.GetUpstreamPipeIndex).ID * Convert_To_Feet(PipeObj(j.GetUpstreamPipeIndex).IDUnits) * 12, 2)
                        If PipeObj(j.GetUpstreamPipeIndex).RoughnessType = pipeMod.roughnessTypes.ROUGHNESS_D_W Then
                            LossCoeff = System.Math.Round(PipeObj(j.GetUpstreamPipeIndex).Roughness * Convert_To_Feet(PipeObj(j.GetUpstreamPipeIndex).RoughnessUnits), 4)
                        Else
                            LossCoeff = PipeObj(j.GetUpstreamPipeIndex).Roughness
                        End If
                        VVV = PipeObj(j.GetUpstreamPipeIndex).Losses
                        If JctObj(PipeObj(j.GetDownstreamPipeIndex).DownstreamJctIndex).Name = "Bookend(downstream)" Then
                            ' Both branches name this link with NextAvailValveNumber rather than
                            ' the junction's own number, so the counter advances either way.
                            exporter.AddPipe(NextAvailValveNumber,
                                             JctObj(PipeObj(j.GetUpstreamPipeIndex).UpstreamJctIndex).Number,
                                             JctObj(PipeObj(j.GetDownstreamPipeIndex).DownstreamJctIndex).Number,
                                             1,
                                             PipeDia,
                                             LossCoeff,
                                             VVV,
                                             EPA_PipeStatus.CV,
                                             False,
                                             False,
                                             "",
                                             "",
                                             "",
                                             "")
                            NextAvailValveNumber = NextAvailValveNumber + 1
                        Else
                            exporter.AddPipe(NextAvailValveNumber,
                                             nextPipeNumber - 1,
                                             nextPipeNumber,
                                             1,
                                             PipeDia,
                                             LossCoeff,
                                             VVV,
                                             EPA_PipeStatus.CV,
                                             False,
                                             False,
                                             "",
                                             "",
                                             "",
                                             "")
                            NextAvailValveNumber = NextAvailValveNumber + 1
                        End If

                        AddDownstreamBookend(j, ishorizontal, nextPipeNumber, exporter, Xmax, Ymax)
                    ElseIf j.JctType = 21 Then
                        AddUpstreamBookend(j, ishorizontal, nextPipeNumber, exporter, Xmax, Ymax)

                        PipeDia = System.Math.Round(PipeObj(j.GetUpstreamPipeIndex).ID * Convert_To_Feet(PipeObj(j.GetUpstreamPipeIndex).IDUnits) * 12, 2)
                        ' Exported as a PRV whose setting is the crack pressure, unconverted.
                        LossCoeff = j.JReliefValve.CrackPressure

                        If JctObj(PipeObj(j.GetDownstreamPipeIndex).DownstreamJctIndex).Name = "Bookend(downstream)" Then
                            exporter.AddValve(j.Number, JctObj(PipeObj(j.GetUpstreamPipeIndex).UpstreamJctIndex).Number, JctObj(PipeObj(j.GetDownstreamPipeIndex).DownstreamJctIndex).Number, PipeDia, LossCoeff, EPA_ValveTypes.PRV, "", "", "")
                        Else

                            exporter.AddValve(NextAvailValveNumber, nextPipeNumber - 1, nextPipeNumber, PipeDia, LossCoeff, EPA_ValveTypes.PRV, "", "", "")
                            NextAvailValveNumber = NextAvailValveNumber + 1
                        End If

                        AddDownstreamBookend(j, ishorizontal, nextPipeNumber, exporter, Xmax, Ymax)
                    End If
                ElseIf j IsNot Nothing Then
                    If j.JBranch Is Nothing Then
                        ' Ordinary junction with its elevation in feet to 2 places. The demand is
                        ' the branch boundary flow when branch data exists, else zero.
                        exporter.AddJct(j.Name, j.Number, System.Math.Round(j.Elevation * Convert_To_Feet(j.ElevationUnits), 2), 0.0, 0, "")
                    Else
                        exporter.AddJct(j.Name, j.Number, System.Math.Round(j.Elevation * Convert_To_Feet(j.ElevationUnits), 2), j.JBranch.BoundaryFlow, 0, "")
                    End If
                End If
            Next

            For index = 1 To (JctObj.Length - 1)
                Dim j As CJctCommon
                j = JctObj(index)
                If (j.JTank IsNot Nothing) Then
                    ' Tank type 0 becomes a reservoir here; every other type becomes a tank in the
                    ' next pass.
                    If j.JTank.TankType = 0 Then
                        ' Tanks of type 0 become reservoirs whose head is the liquid elevation in
                        ' feet where it has units, as the import sets it, else the surface pressure
                        ' expressed in feet of water.
                        If UnitsExist(j.JTank.LiquidElevationUnits) Then
                            PH = System.Math.Round(j.JTank.LiquidElevation * Convert_To_Feet(j.JTank.LiquidElevationUnits), 2)
                        Else
                            PH = System.Math.Round(UNITS.ConvertPressure(j.JTank.SurfacePressure, j.JTank.SurfacePressureUnits, "ft. H2O std.", -1), 2)
                        End If
                        exporter.AddReservoir(j.Number, PH, 0)
                    End If
                End If

            Next



            For index = 1 To (JctObj.Length - 1)
                Dim j As CJctCommon
                j = JctObj(index)
                If (j.JTank IsNot Nothing) Then
                    If j.JTank.TankType <> 0 Then
                        ' A value of 1 attaches a volume curve labelled with the next k. Any other
                        ' value writes the tank with an empty curve ID.
                        If j.JTank.UseTankVolumeData = 1 Then
                            Dim RDS As CRawDataSet
                            RDS = j.JTank.TankVolumeData
                            k = k + 1

                            exporter.AddVolCurveExport(RDS, CStr(k))

                            Dim PE, PL, PHT, PDD As Double
                            PE = System.Math.Round(j.JTank.TankElevationBottom * Convert_To_Feet(j.JTank.TankElevationBottomUnits), 2)
                            If j.JTank.LiquidSurfaceType = 0 Then
                                ' For LiquidSurfaceType 0 the liquid elevation is absolute, so the
                                ' bottom elevation is subtracted to give the initial level: liquid
                                ' at 120 ft over a 100 ft bottom gives 20. Other types use the
                                ' liquid elevation as the level directly.
                                PL = System.Math.Round(j.JTank.LiquidElevation * Convert_To_Feet(j.JTank.LiquidElevationUnits) - j.JTank.TankElevationBottom * Convert_To_Feet(j.JTank.TankElevationBottomUnits), 2) 'LiquidElevation
                            Else
                                PL = System.Math.Round(j.JTank.LiquidElevation * Convert_To_Feet(j.JTank.LiquidElevationUnits), 2) 'LiquidElevation
                            End If
                            PHT = System.Math.Round(j.JTank.TankHeight * Convert_To_Feet(j.JTank.TankHeightUnits), 2) 'TankHeight
                            ' The diameter is that of a circle with the tank's area, sqrt(4A/π),
                            ' so an area of 78.54 square feet gives 10 ft.
                            PDD = System.Math.Round(CommonNumbers.Sqrt((4 * j.JTank.TankArea * Convert_To_Feet_Squared(j.JTank.TankAreaUnits) / 3.1415927)), 2)
                            exporter.AddTank(j.Number, PE, PL, 0.0, PHT, PDD, 0.0, CStr(k))

                        Else
                            Dim PE, PL, PHT, PDD As Double
                            PE = System.Math.Round(j.JTank.TankElevationBottom * Convert_To_Feet(j.JTank.TankElevationBottomUnits), 2)
                            If j.JTank.LiquidSurfaceType = 0 Then
                                PL = System.Math.Round(j.JTank.LiquidElevation * Convert_To_Feet(j.JTank.LiquidElevationUnits) - j.JTank.TankElevationBottom * Convert_To_Feet(j.JTank.TankElevationBottomUnits), 2) 'LiquidElevation
                            Else
                                PL = System.Math.Round(j.JTank.LiquidElevation * Convert_To_Feet(j.JTank.LiquidElevationUnits), 2) 'LiquidElevation
                            End If
                            PHT = System.Math.Round(j.JTank.TankHeight * Convert_To_Feet(j.JTank.TankHeightUnits), 2) 'TankHeight
                            ' Same level and diameter derivation as above, without a volume curve.
                            PDD = System.Math.Round(CommonNumbers.Sqrt((4 * j.JTank.TankArea * Convert_To_Feet_Squared(j.JTank.TankAreaUnits) / 3.1415927)), 2)
                            exporter.AddTank(j.Number, PE, PL, 0.0, PHT, PDD, 0.0, "")
                        End If
                    End If
                End If
            Next

            ' Every non-null junction gets a coordinate, including types that wrote no node. The
            ' same centring and Y flip as pipe vertices are used.
            For index = 1 To JctObj.Length - 1
                Dim j As CJctCommon
                j = JctObj(index)
                If (j IsNot Nothing) Then
                    exporter.AddCoord(j.Number, j.CenterX - Xmax / 2.0, -j.CenterY + Ymax / 2.0, "")
                End If
            Next

            For index = 1 To JctObj.Length - 1
                Dim j As CJctCommon
                j = JctObj(index)
                ' Only emitters, type 16, add anything in this pass.
                If j.JctType <> 12 Then
                    'Label
                    If j.JctType = 16 Then
                        'Emitter
                        If j.JSpray.LossType = 0 Then
                            PH = j.JSpray.LossValue 'Do not convert unit/flow^0.5 - already English units and dimensions
                            exporter.AddEmitter(j.Number, PH)
                        ElseIf j.JSpray.LossType = 1 Then
                            ' Both pressure-unit cases pass LossValue through unchanged.
                            If j.JSpray.PressureUnits = "psid" Then
                                PH = j.JSpray.LossValue
                            Else
                                PH = j.JSpray.LossValue
                            End If

                            exporter.AddEmitter(j.Number, PH)
                        Else
                            'Variable Pressure Emitter
                            ShowMsg("Export Error  - Variable pressure emitters are not supported by EPANET")
                            ' An unsupported emitter gets a placeholder junction reusing its
                            ' number, with zero elevation and demand.
                            exporter.AddJct(j.Name, j.Number, 0.0, 0.0, 0, "")
                        End If
                    End If
                End If
            Next

            ' Fixed time and option settings: flow units are GPM and the friction method is the
            ' majority choice made above.
            exporter.SetTimeInfo("0", "1:00", "0:05", "1:00", "0:00", "1:00", "0:00", "12 am", "None")
            exporter.SetOptions("GPM", FrictionMethod, 1, 1, 40, 0.001, 2, 10, 0, "Continue 10", 1, 1, 0.5, "None mg/L", 1S, 0.01)
            ' Nothing collected in exporter reaches the file until this call.
            exporter.PrintExportFile(file)

            ' Any text placed in Errortext since it was cleared turns the final message into an
            ' error list instead of a success notice.
            If Errortext = "" Then
                ShowMessage("The export was successful.", MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Else
                ShowMessage("There were errors during the Export: " & vbCrLf & vbCrLf & Errortext, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If

        Catch ex As Exception
            ' Any exception lands here, including the unconnected-pipe errors. For one raised
            ' before PrintExportFile, the export writes nothing to the file but this note.
            ShowMessage(ex, Nothing, "")
            Print(file, vbCrLf & "EPANET Export encountered an error.")
        End Try

    End Sub


    ''' <summary>
    ''' Creates the junction that stands in for the device on its upstream side, unless the model
    ''' already has a bookend there. It sits at the device's elevation, 32 units before the device
    ''' (left, or above on screen when isVertical). It takes nextBookendNumber, which is then
    ''' advanced for the caller. CorrectDownstreamNode is then called with the upstream pipe's
    ''' index, the pipe whose downstream end the pipe loop set to the device junction.
    ''' </summary>
    Friend Sub AddUpstreamBookend(JUNCTION As CJctCommon, isVertical As Boolean, ByRef nextBookendNumber As Integer, export As EPA_Info, Xmax As Double, Ymax As Double)
        If Not JctObj(PipeObj(JUNCTION.GetUpstreamPipeIndex).UpstreamJctIndex).Name = "Bookend(upstream)" Then
            export.AddJct("Bookend(upstream)", nextBookendNumber, System.Math.Round(JUNCTION.Elevation * Convert_To_Feet(JUNCTION.ElevationUnits), 2), 0.0, 0, "")

            nextBookendNumber = nextBookendNumber + 1
            If isVertical Then
                ' The screen Y of CenterY - 32 is flipped and centred like every other point, so
                ' the bookend lands 32 units higher in the exported system.
                export.AddCoord(nextBookendNumber - 1, JUNCTION.CenterX - Xmax / 2.0, -1 * (JUNCTION.CenterY - 32) + Ymax / 2.0, "")
            Else
                export.AddCoord(nextBookendNumber - 1, JUNCTION.CenterX - 32 - Xmax / 2.0, -1 * JUNCTION.CenterY + Ymax / 2.0, "")
            End If
            export.CorrectDownstreamNode(JUNCTION.GetUpstreamPipeIndex)
        End If
    End Sub

    ''' <summary>
    ''' Mirror of AddUpstreamBookend for the device's downstream side: the bookend goes 32 units
    ''' after the device (right, or below on screen when isVertical). CorrectUpstreamNode is called
    ''' with the downstream pipe's index, the pipe whose upstream end the pipe loop set to the
    ''' device junction.
    ''' </summary>
    Friend Sub AddDownstreamBookend(JUNCTION As CJctCommon, isVertical As Boolean, ByRef nextBookendNumber As Integer, export As EPA_Info, Xmax As Double, Ymax As Double)
        If Not JctObj(PipeObj(JUNCTION.GetDownstreamPipeIndex).DownstreamJctIndex).Name = "Bookend(downstream)" Then
            export.AddJct("Bookend(downstream)", nextBookendNumber, System.Math.Round(JUNCTION.Elevation * Convert_To_Feet(JUNCTION.ElevationUnits), 2), 0.0, 0, "")

            nextBookendNumber = nextBookendNumber + 1
            If isVertical Then
                ' The exported Y is -(CenterY + 32) + Ymax/2, which places the bookend 32 units
                ' lower after the flip.
                export.AddCoord(nextBookendNumber - 1, JUNCTION.CenterX - Xmax / 2.0, -1 * (JUNCTION.CenterY + 32) + Ymax / 2.0, "")
            Else
                export.AddCoord(nextBookendNumber - 1, JUNCTION.CenterX + 32 - Xmax / 2.0, -1 * JUNCTION.CenterY + Ymax / 2.0, "")
            End If
            export.CorrectUpstreamNode(JUNCTION.GetDownstreamPipeIndex)
        End If
    End Sub


#End Region '/Export

End Class
