' Turns the in-memory network held by EPA_Info into a sectioned text input file, and provides the
' helpers that fill that model. AddJct and AddCommonJct grow their arrays by one slot per call.
' AddCommonJct links each new common record to an element already stored in jcts, pumps,
' reservoirs, tanks, valves, pipes or emitters, so those elements must be added first.
' SetCommonCoords and SetPipeOnJct then update records that already exist. PrintExportFile reads
' the element arrays, timeInfo and options and writes them with Print to a file number the caller
' has already opened; closing that file is left to the caller.
Option Explicit On
Option Strict On

Imports MatLibArrow8V
Imports System.IO
Imports System.Management
Imports System.Data.OleDb
Partial Friend Class EPANetFile

    Partial Friend Class EPA_Info

        ''' <summary>
        ''' Writes every section in a fixed order, and headers are written even when a section is
        ''' empty. Each element array must be allocated, because For Each over Nothing throws, and
        ''' Nothing entries are skipped. Decimal numbers are written with a point, whatever the
        ''' machine's regional settings.
        ''' </summary>
        Public Sub PrintExportFile(ByVal file As Integer) 'Prints Tables to an input file
            Dim iCurve As Integer
            Dim tjct As EPA_Jct, tRes As EPA_Reservoir, tTanks As EPA_Tank, tPipe As EPA_Pipe, tPump As EPA_Pump, tValve As EPA_Valve
            Dim tCurv As EPA_Curve, tEmit As EPA_Emitter, tCoord As EPA_Coordinate, tVert As EPA_Vertex, tLabel As EPA_Label
            Dim expFile As Integer
            Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
            expFile = file

            ' The [TITLE] section gets no title text, only the blank line that follows it.
            Print(expFile, "[TITLE]" + ControlChars.CrLf)
            Print(expFile, ControlChars.CrLf)
            Print(expFile, "[JUNCTIONS]" + ControlChars.CrLf)
            Print(expFile, ";ID" + ControlChars.Tab + "Elev" + ControlChars.Tab + "Demand" + ControlChars.Tab + "Pattern" + ControlChars.CrLf)
            For Each tjct In jcts
                If Not tjct Is Nothing Then
                    ' Each row starts with a space and leaves the Pattern column empty (two tabs
                    ' in a row), with the junction name as a trailing ';' comment. Example: Number
                    ' 7, Elevation 100.5, BaseDemand 2 and Name "J7" give "
                    ' 7<tab>100.5<tab>2<tab><tab>;J7".
                    Print(expFile, " " & CStr(tjct.Number) + ControlChars.Tab + tjct.Elevation.ToString(inv) + ControlChars.Tab + tjct.BaseDemand.ToString(inv) + ControlChars.Tab + ControlChars.Tab + ";" + tjct.Name + ControlChars.CrLf)
                End If
            Next
            Print(expFile, ControlChars.CrLf)
            Print(expFile, "[RESERVOIRS]" + ControlChars.CrLf)
            Print(expFile, ";Needs verification on head property" + ControlChars.CrLf)
            Print(expFile, ";ID" + ControlChars.Tab + "Head" + ControlChars.Tab + "Pattern" + ControlChars.CrLf)
            For Each tRes In reservoirs
                If Not tRes Is Nothing Then
                    ' Only the number and head are written; the Pattern column and the text after
                    ' ';' are left empty.
                    Print(expFile, " " & CStr(tRes.Number) + ControlChars.Tab + tRes.Head.ToString(inv) + ControlChars.Tab + ";" + ControlChars.CrLf)
                End If
            Next
            Print(expFile, ControlChars.CrLf)
            Print(expFile, "[TANKS]" + ControlChars.CrLf)
            Print(expFile, ";ID" + ControlChars.Tab + "Elev." + ControlChars.Tab + "InitLvl" + ControlChars.Tab + "MinLvl" + ControlChars.Tab + "MaxLvl" + ControlChars.Tab + "Diam" + ControlChars.Tab + "MinVol" + ControlChars.Tab + "VolCurve" + ControlChars.Tab + ControlChars.CrLf)
            For Each tTanks In tanks
                If Not tTanks Is Nothing Then
                    ' CurveID must not be Nothing, since its Length is read. An empty CurveID
                    ' leaves the VolCurve column blank by writing a second tab; otherwise the
                    ' curve ID fills it. In both branches MinVol is written as 0, and the diameter
                    ' is rounded to two places, so 12.3456 becomes 12.35.
                    If tTanks.CurveID.Length = 0 Then
                        Print(expFile, " " & CStr(tTanks.Number) + ControlChars.Tab + tTanks.BottomElevation.ToString(inv) + ControlChars.Tab + tTanks.InitWaterLvl.ToString(inv) + ControlChars.Tab + tTanks.MinWaterLvl.ToString(inv) + ControlChars.Tab + tTanks.MaxWaterLvl.ToString(inv) + ControlChars.Tab + Math.Round(tTanks.Diameter, 2).ToString(inv) + ControlChars.Tab + CStr(0) + ControlChars.Tab + ControlChars.Tab + ";" + ControlChars.CrLf)
                    Else : Print(expFile, " " & CStr(tTanks.Number) + ControlChars.Tab + tTanks.BottomElevation.ToString(inv) + ControlChars.Tab + tTanks.InitWaterLvl.ToString(inv) + ControlChars.Tab + tTanks.MinWaterLvl.ToString(inv) + ControlChars.Tab + tTanks.MaxWaterLvl.ToString(inv) + ControlChars.Tab + Math.Round(tTanks.Diameter, 2).ToString(inv) + ControlChars.Tab + CStr(0) + ControlChars.Tab + tTanks.CurveID + ControlChars.Tab + ";" + ControlChars.CrLf)
                    End If
                End If
            Next
            Print(expFile, ControlChars.CrLf)
            Print(expFile, "[PIPES]" + ControlChars.CrLf)
            Print(expFile, ";ID" + ControlChars.Tab + "Node1" + ControlChars.Tab + "Node2" + ControlChars.Tab + "Length" + ControlChars.Tab + "Diameter" + ControlChars.Tab + "Roughness" + ControlChars.Tab + "MinorLoss" + ControlChars.Tab + "Status" + ControlChars.CrLf)
            For Each tPipe In pipes
                If Not tPipe Is Nothing Then
                    ' The node columns come from UpstreamNumber and DownstreamNumber. Diameter and
                    ' roughness are rounded to five places (0.30480061 becomes 0.3048) and padded
                    ' with spaces. MinorLoss is always written as 0, and Status is written through
                    ' its own ToString.
                    Print(expFile, " " & CStr(tPipe.Number) + ControlChars.Tab + CStr(tPipe.UpstreamNumber) + ControlChars.Tab + CStr(tPipe.DownstreamNumber) + ControlChars.Tab + tPipe.Length.ToString(inv) + ControlChars.Tab + Math.Round(tPipe.Diameter, 5).ToString(inv) + "        " + ControlChars.Tab + Math.Round(tPipe.Roughness, 5).ToString(inv) + " " + ControlChars.Tab + "0       " + ControlChars.Tab + tPipe.Status.ToString + ControlChars.Tab + ";" + ControlChars.CrLf)
                End If
            Next
            Print(expFile, ControlChars.CrLf)
            Print(expFile, "[PUMPS]" + ControlChars.CrLf)
            Print(expFile, ";ID" + ControlChars.Tab + "Node1" + ControlChars.Tab + "Node2" + ControlChars.Tab + "Pump Curve" + ControlChars.CrLf)
            For Each tPump In pumps
                If Not tPump Is Nothing Then
                    ' The two conditions are exclusive, so each pump gives exactly one row. With a
                    ' curve, the HEAD keyword and the curve ID fill the Pump Curve column; without
                    ' one, the row ends after the end node. CurveID must not be Nothing.
                    If tPump.CurveID.Length > 0 Then Print(expFile, " " & CStr(tPump.Number) + ControlChars.Tab + CStr(tPump.StartNode) + ControlChars.Tab + CStr(tPump.EndNode) + ControlChars.Tab + "HEAD " & tPump.CurveID & ControlChars.Tab + ";" + ControlChars.CrLf)
                    If tPump.CurveID.Length < 1 Then Print(expFile, " " & CStr(tPump.Number) + ControlChars.Tab + CStr(tPump.StartNode) + ControlChars.Tab + CStr(tPump.EndNode) + ControlChars.Tab + ";" + ControlChars.CrLf)
                End If
            Next
            Print(expFile, ControlChars.CrLf)
            Print(expFile, "[VALVES]" + ControlChars.CrLf)
            Print(expFile, ";ID" + ControlChars.Tab + "Node1" + ControlChars.Tab + "Node2" + ControlChars.Tab + "Diameter" + ControlChars.Tab + "Valve Type" + ControlChars.Tab + "Valve Setting" + ControlChars.CrLf)
            For Each tValve In valves
                If Not tValve Is Nothing Then
                    ' Diameter and setting are written with the invariant culture, and the valve
                    ' type through its ToString.
                    Print(expFile, " " & CStr(tValve.Number) + ControlChars.Tab + CStr(tValve.StartNode) + ControlChars.Tab + CStr(tValve.EndNode) + ControlChars.Tab + tValve.Diameter.ToString(inv) + ControlChars.Tab + tValve.ValveType.ToString + ControlChars.Tab + tValve.ValveSetting.ToString(inv) + ControlChars.Tab + ";" + ControlChars.CrLf)
                End If
            Next
            Print(expFile, ControlChars.CrLf)
            Print(expFile, "[CURVES]" + ControlChars.CrLf)
            For Each tCurv In curves
                If Not tCurv Is Nothing Then
                    ' Each curve gets its own comment header naming its axis types, plus a
                    ' ";:Type:" line when Type is not empty. Its data rows start with CurveID and
                    ' have no leading space.
                    Print(expFile, ";ID " & tCurv.XType & "  " & tCurv.YType + ControlChars.CrLf)
                    If tCurv.Type.Length > 0 Then Print(expFile, ";" & ":" & tCurv.Type & ":" + ControlChars.CrLf)
                    ' XValues drives the loop and YValues is read at the same index, so YValues
                    ' must be at least as long as XValues.
                    For iCurve = 0 To tCurv.XValues.Length - 1
                        ' A point is written only when its X is greater than the value returned by
                        ' GetSpecialOutputFlags, which is called again for each comparison. When Y
                        ' is not greater, the row carries only the ID and X.
                        If tCurv.XValues(iCurve) > GetSpecialOutputFlags() Then
                            If tCurv.YValues(iCurve) > GetSpecialOutputFlags() Then
                                Print(expFile, tCurv.CurveID & vbTab & tCurv.XValues(iCurve).ToString(inv) & vbTab & tCurv.YValues(iCurve).ToString(inv) + ControlChars.CrLf)
                            Else : Print(expFile, tCurv.CurveID & vbTab & tCurv.XValues(iCurve).ToString(inv) + ControlChars.CrLf)
                            End If
                        End If
                    Next
                End If
            Next
            Print(expFile, ControlChars.CrLf)
            Print(expFile, "[EMITTERS]" + ControlChars.CrLf)
            Print(expFile, ";ID" + vbTab + "Flow Coefficient" + ControlChars.CrLf)
            For Each tEmit In emitters
                If Not tEmit Is Nothing Then
                    ' Emitter rows pair the number with its flow coefficient and an empty trailing
                    ' comment.
                    Print(expFile, " " & CStr(tEmit.Number) + ControlChars.Tab + tEmit.FlowCoefficient.ToString(inv) + ControlChars.Tab + ";" + ControlChars.CrLf)
                End If
            Next
            Print(expFile, ControlChars.CrLf)
            Print(expFile, "[TIMES]" + ControlChars.CrLf)
            ' Each time setting is a padded label, a tab and the value converted by CStr, in a
            ' fixed order.
            Print(expFile, "Duration           " + ControlChars.Tab + CStr(timeInfo.Duration) + ControlChars.CrLf)
            Print(expFile, "Hydraulic Timestep " + ControlChars.Tab + CStr(timeInfo.HydroStep) + ControlChars.CrLf)
            Print(expFile, "Quality Timestep   " + ControlChars.Tab + CStr(timeInfo.QualStep) + ControlChars.CrLf)
            Print(expFile, "Pattern Timestep   " + ControlChars.Tab + CStr(timeInfo.PattStep) + ControlChars.CrLf)
            Print(expFile, "Report Timestep    " + ControlChars.Tab + CStr(timeInfo.ReportStep) + ControlChars.CrLf)
            Print(expFile, "Report Start       " + ControlChars.Tab + CStr(timeInfo.ReportStart) + ControlChars.CrLf)
            Print(expFile, "Start ClockTime    " + ControlChars.Tab + CStr(timeInfo.ClockStart) + ControlChars.CrLf)
            Print(expFile, "Statistic          " + ControlChars.Tab + CStr(timeInfo.Statistic) + ControlChars.CrLf)
            ' Two blank lines separate [TIMES] from [OPTIONS].
            Print(expFile, ControlChars.CrLf)
            Print(expFile, ControlChars.CrLf)
            Print(expFile, "[OPTIONS]" + ControlChars.CrLf)
            ' options must be set before export. HeadLossModel and Quality are written as they
            ' are, the other values go through CStr, and decimals are written with a point.
            Print(expFile, "Units            " + ControlChars.Tab + CStr(options.Units) + ControlChars.CrLf)
            Print(expFile, "Headloss         " + ControlChars.Tab + options.HeadLossModel + ControlChars.CrLf)
            Print(expFile, "Specific Gravity " + ControlChars.Tab + options.SysSpecGrav.ToString(inv) + ControlChars.CrLf)
            Print(expFile, "Viscosity        " + ControlChars.Tab + options.SysViscosity.ToString(inv) + ControlChars.CrLf)
            Print(expFile, "Trials           " + ControlChars.Tab + CStr(options.Trials) + ControlChars.CrLf)
            Print(expFile, "Accuracy         " + ControlChars.Tab + options.Accuracy.ToString(inv) + ControlChars.CrLf)
            Print(expFile, "CHECKFREQ        " + ControlChars.Tab + CStr(options.CheckFrequency) + ControlChars.CrLf)
            Print(expFile, "MAXCHECK         " + ControlChars.Tab + CStr(options.MaxCheck) + ControlChars.CrLf)
            Print(expFile, "DAMPLIMIT        " + ControlChars.Tab + CStr(options.DampLimit) + ControlChars.CrLf)
            Print(expFile, "Unbalanced       " + ControlChars.Tab + CStr(options.ActionIfUnbalanced) + ControlChars.CrLf)
            Print(expFile, "Pattern          " + ControlChars.Tab + CStr(options.Pattern) + ControlChars.CrLf)
            Print(expFile, "Demand Multiplier" + ControlChars.Tab + options.DemandMult.ToString(inv) + ControlChars.CrLf)
            Print(expFile, "Emitter Exponent " + ControlChars.Tab + options.EmitterExp.ToString(inv) + ControlChars.CrLf)
            Print(expFile, "Quality          " + ControlChars.Tab + options.Quality + ControlChars.CrLf)
            Print(expFile, "Diffusivity      " + ControlChars.Tab + options.Diffusivity.ToString(inv) + ControlChars.CrLf)
            Print(expFile, "Tolerance        " + ControlChars.Tab + options.Tolerance.ToString(inv) + ControlChars.CrLf)
            Print(expFile, ControlChars.CrLf)
            Print(expFile, "[COORDINATES]" + ControlChars.CrLf)
            Print(expFile, ";Node" + ControlChars.Tab + "X-Coord" + ControlChars.Tab + "Y-Coord" + ControlChars.CrLf)
            For Each tCoord In coord
                If Not tCoord Is Nothing Then
                    ' Coordinates are keyed by node Number, with X and Y in invariant format.
                    Print(expFile, " " & CStr(tCoord.Number) + ControlChars.Tab + tCoord.X.ToString(inv) + ControlChars.Tab + tCoord.Y.ToString(inv) + ControlChars.CrLf)
                End If
            Next
            Print(expFile, ControlChars.CrLf)
            Print(expFile, "[VERTICES]" + ControlChars.CrLf)
            Print(expFile, ";Link ID" + ControlChars.Tab + "X-Coord" + ControlChars.Tab + "Y-Coord" + ControlChars.CrLf)
            For Each tVert In vertices
                If Not tVert Is Nothing Then
                    ' Vertices are keyed by their own Number, and one row is written per vertex
                    ' entry.
                    Print(expFile, " " & CStr(tVert.Number) + ControlChars.Tab + tVert.X.ToString(inv) + ControlChars.Tab + tVert.Y.ToString(inv) + ControlChars.CrLf)
                End If
            Next
            Print(expFile, ControlChars.CrLf)
            Print(expFile, "[LABELS]" + ControlChars.CrLf)
            Print(expFile, ";X" + ControlChars.Tab + "Y" + ControlChars.Tab + "Label" + ControlChars.CrLf)
            For Each tLabel In labels
                If Not tLabel Is Nothing Then
                    ' Label rows have no leading space; Convert.ToChar(34) is the double-quote
                    ' character, so the label text is written inside quotes.
                    Print(expFile, tLabel.X.ToString(inv) + ControlChars.Tab + tLabel.Y.ToString(inv) + ControlChars.Tab + Convert.ToChar(34) & CStr(tLabel.Text) & Convert.ToChar(34) + ControlChars.CrLf)
                End If
            Next
            Print(expFile, ControlChars.CrLf)
            ' Nothing is written after [END], and the file number stays open for the caller.
            Print(expFile, "[END]" + ControlChars.CrLf)
        End Sub

        ''' <summary>
        ''' Appends one EPA_CommonJct to allJcts. allJcts must already be allocated, because its
        ''' Length sizes the ReDim. index selects the linked element from the array that matches
        ''' TypeIn, and an out-of-range index throws.
        ''' </summary>
        Public Sub AddCommonJct(ByVal NameIn As String, ByVal NumberIn As Integer, ByVal XIn As Double, ByVal YIn As Double, ByVal TypeIn As EPA_JunctionTypes, ByVal index As Integer, Optional ByVal emitterIndex As Integer = 0, Optional ByVal isCheckValve As Boolean = False)
            ' ReDim Preserve keeps the existing entries and adds exactly one slot, at
            ' allJcts.Length - 1, so adding n records copies the array n times.
            ReDim Preserve allJcts(allJcts.Length)
            allJcts(allJcts.Length - 1) = New EPA_CommonJct
            allJcts(allJcts.Length - 1).setCommonJ(NameIn, NumberIn, XIn, YIn, TypeIn)
            ' A TypeIn that no Case matches leaves the record holding only the common name,
            ' number, position and type.
            Select Case TypeIn
                Case EPA_JunctionTypes.Jct
                    allJcts(allJcts.Length - 1).setJct(jcts(index))
                Case EPA_JunctionTypes.Pump
                    allJcts(allJcts.Length - 1).setPump(pumps(index))
                Case EPA_JunctionTypes.Reservoir
                    allJcts(allJcts.Length - 1).setReservoir(reservoirs(index))
                Case EPA_JunctionTypes.Tank
                    allJcts(allJcts.Length - 1).setTank(tanks(index))
                Case EPA_JunctionTypes.Valve
                    ' A check valve is built fresh from pipes(index), so index here is a pipe
                    ' index, not a valve index. The pipe's number, end nodes, diameter and minor
                    ' loss are copied in with type CV and empty strings for the rest. Nothing here
                    ' stores the new valve in valves.
                    If isCheckValve Then
                        Dim valve As New EPA_Valve
                        valve.setValve(pipes(index).Number, pipes(index).UpstreamNumber, pipes(index).DownstreamNumber, pipes(index).Diameter, pipes(index).MinorLoss, EPA_ValveTypes.CV, "", "", "")
                        allJcts(allJcts.Length - 1).setValve(valve)
                    Else
                        allJcts(allJcts.Length - 1).setValve(valves(index))
                    End If
                ' An emitter record links both the junction at index and the emitter at
                ' emitterIndex. emitterIndex defaults to 0, so callers must pass it to link any
                ' emitter other than the first.
                Case EPA_JunctionTypes.Emitter
                    allJcts(allJcts.Length - 1).setJct(jcts(index))
                    allJcts(allJcts.Length - 1).setEmitter(emitters(emitterIndex))
            End Select
        End Sub

        ''' <summary>
        ''' index is a position in allJcts as filled by AddCommonJct; an index past the end throws.
        ''' </summary>
        Public Sub SetCommonCoords(ByVal index As Integer, ByVal XIn As Double, ByVal YIn As Double)
            allJcts(index).setCoord(XIn, YIn)
        End Sub

        ''' <summary>
        ''' Grows jcts by one slot and fills it. jcts must be allocated, though an empty array is
        ''' fine, since reading Length on Nothing throws. The new junction sits at jcts.Length - 1,
        ''' which is the index a later AddCommonJct call needs.
        ''' </summary>
        Public Sub [AddJct]([Name] As String, [Number] As Integer, [Elevation] As Double, [BaseDemand] As Double, Optional [DemandPattern] As Integer = 0, Optional [NameInFileIn] As String = "")
            ReDim Preserve jcts(jcts.Length)
            jcts(jcts.Length - 1) = New EPA_Jct()
            ' The demand is passed as given, so fractional demands are kept.
            jcts(jcts.Length - 1).setJunction([Name], [Number], [Elevation], [BaseDemand], [DemandPattern], [NameInFileIn])
        End Sub

        ''' <summary>
        ''' Finds the junction whose in-file name matches JctName and records PipeName with
        ''' direction PipeDir on it. An unknown name is ignored silently, so a misspelt name leaves
        ''' every junction unchanged.
        ''' </summary>
        Friend Sub SetPipeOnJct(ByVal JctName As String, ByVal PipeName As String, ByVal PipeDir As Integer)
            Dim tJct As EPA_Jct
            tJct = Me.FindJctFromNameInFile(JctName)
            If tJct Is Nothing Then Exit Sub
            tJct.AddPipeToJct(PipeName, PipeDir)
        End Sub

    End Class
End Class
