' Writes a hydraulic network model held in EPA_Info's arrays as a sectioned text file with
' bracketed headers, and builds up those arrays one entry at a time. AddJct grows jcts and
' AddCommonJct grows allJcts by one element per call. Each allJcts entry is linked to an object
' already stored at a given index in jcts, pumps, reservoirs, tanks, valves, pipes or emitters, so
' those arrays must be filled first. PrintExportFile walks the element arrays in a fixed section
' order and writes to a file number that must already be open, while SetPipeOnJct finds junctions
' by their in-file name.
Partial Class TransferEPA
    Inherits System.Windows.Forms.Form

    Partial Friend Class EPA_Info

        ''' <summary>
        ''' Writes every section in a fixed order, even when its array holds no entries. Each array
        ''' must be non-Nothing, because For Each on Nothing throws. Nothing entries are skipped.
        ''' Decimal numbers are written with a point, whatever the machine's regional settings.
        ''' </summary>
        Public Sub PrintExportFile(ByVal file As Integer)
            ' Only the curve point loop uses i.
            Dim i As Integer
            ' Only values passed through ToString(inv) get the invariant point; values joined with
            ' & directly use their default string conversion.
            Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

            ' Print adds no line ending of its own, so every line carries an explicit vbCrLf. The
            ' TITLE section is left empty and followed by a blank line.
            Print(file, "[TITLE]" & vbCrLf)
            Print(file, vbCrLf)
            Print(file, "[JUNCTIONS]" & vbCrLf)
            Print(file, ";ID" & vbTab & "Elev" & vbTab & "Demand" & vbTab & "Pattern" & vbCrLf)

            For Each jct As EPANetFile.EPA_Jct In jcts
                If jct IsNot Nothing Then
                    ' The double tab leaves the Pattern column empty, and the junction name goes
                    ' after ';' so it is read as a trailing comment rather than as data.
                    Print(file, " " & jct.Number & vbTab & jct.Elevation.ToString(inv) & vbTab & jct.BaseDemand.ToString(inv) & vbTab & vbTab & ";" & jct.Name & vbCrLf)
                End If
            Next

            Print(file, vbCrLf)
            Print(file, "[RESERVOIRS]" & vbCrLf)
            Print(file, ";Needs verification on head property" & vbCrLf)
            Print(file, ";ID" & vbTab & "Head" & vbTab & "Pattern" & vbCrLf)
            For Each res As EPANetFile.EPA_Reservoir In reservoirs
                If res IsNot Nothing Then
                    ' Only the ID and head are written; the Pattern column is left empty before
                    ' the ';'.
                    Print(file, " " & res.Number & vbTab & res.Head.ToString(inv) & vbTab & ";" & vbCrLf)
                End If
            Next
            Print(file, vbCrLf)

            Print(file, "[TANKS]" & vbCrLf)
            Print(file, ";ID" & vbTab & "Elev." & vbTab & "InitLvl" & vbTab & "MinLvl" & vbTab & "MaxLvl" & vbTab & "Diam" & vbTab & "MinVol" & vbTab & "VolCurve" & vbTab & vbCrLf)

            For Each tnk As EPANetFile.EPA_Tank In tanks
                If tnk IsNot Nothing Then
                    ' CurveID must be non-Nothing, since Length on Nothing throws. An empty ID
                    ' leaves VolCurve blank through the double tab on the next line.
                    If tnk.CurveID.Length = 0 Then
                        ' MinVol is always written as 0, and the diameter is rounded to two
                        ' places, e.g. 12.3456 becomes 12.35.
                        Print(file, " " & tnk.Number & vbTab & tnk.BottomElevation.ToString(inv) & vbTab & tnk.InitWaterLvl.ToString(inv) & vbTab & tnk.MinWaterLvl.ToString(inv) & vbTab & tnk.MaxWaterLvl.ToString(inv) & vbTab & Math.Round(tnk.Diameter, 2).ToString(inv) & vbTab & 0 & vbTab & vbTab & ";" & vbCrLf)
                    Else
                        Print(file, " " & tnk.Number & vbTab & tnk.BottomElevation.ToString(inv) & vbTab & tnk.InitWaterLvl.ToString(inv) & vbTab & tnk.MinWaterLvl.ToString(inv) & vbTab & tnk.MaxWaterLvl.ToString(inv) & vbTab & Math.Round(tnk.Diameter, 2).ToString(inv) & vbTab & 0 & vbTab & tnk.CurveID & vbTab & ";" & vbCrLf)
                    End If
                End If
            Next
            Print(file, vbCrLf)

            Print(file, "[PIPES]" & vbCrLf)
            Print(file, ";ID" & vbTab & "Node1" & vbTab & "Node2" & vbTab & "Length" & vbTab & "Diameter" & vbTab & "Roughness" & vbTab & "MinorLoss" & vbTab & "Status" & vbCrLf)
            For Each pipe As EPANetFile.EPA_Pipe In pipes
                If pipe IsNot Nothing Then
                    ' Diameter and roughness are rounded to five places, e.g. 0.1234567 becomes
                    ' 0.12346. The padding spaces sit before the tabs and only widen the columns.
                    ' Status is written as whatever its ToString returns.
                    Print(file, " " & pipe.Number & vbTab & pipe.UpstreamNumber & vbTab & pipe.DownstreamNumber & vbTab & pipe.Length.ToString(inv) & vbTab & Math.Round(pipe.Diameter, 5).ToString(inv) &
                          "        " & vbTab & Math.Round(pipe.Roughness, 5).ToString(inv) & " " & vbTab & pipe.MinorLoss.ToString(inv) & "       " & vbTab & pipe.Status.ToString & vbTab & ";" & vbCrLf)
                End If
            Next
            Print(file, vbCrLf)

            Print(file, "[PUMPS]" & vbCrLf)
            Print(file, ";ID" & vbTab & "Node1" & vbTab & "Node2" & vbTab & "Pump Curve" & vbCrLf)
            For Each pump As EPANetFile.EPA_Pump In pumps
                If pump IsNot Nothing Then
                    ' A pump with a curve ID gets the keyword HEAD followed by the ID; without
                    ' one, the line stops after the two nodes. CurveID must be non-Nothing here as
                    ' well.
                    If pump.CurveID.Length > 0 Then
                        Print(file, " " & pump.Number & vbTab & pump.StartNode & vbTab & pump.EndNode & vbTab & "HEAD " & pump.CurveID & vbTab & ";" & vbCrLf)
                    Else
                        Print(file, " " & pump.Number & vbTab & pump.StartNode & vbTab & pump.EndNode & vbTab & ";" & vbCrLf)
                    End If
                End If
            Next
            Print(file, vbCrLf)

            Print(file, "[VALVES]" & vbCrLf)
            Print(file, ";ID" & vbTab & "Node1" & vbTab & "Node2" & vbTab & "Diameter" & vbTab & "Valve Type" & vbTab & "Valve Setting" & vbCrLf)
            For Each valve As EPANetFile.EPA_Valve In valves
                If valve IsNot Nothing Then
                    ' The Valve Type column holds the text ValveType.ToString gives, while the
                    ' diameter and setting use the invariant format.
                    Print(file, " " & valve.Number & vbTab & valve.StartNode & vbTab & valve.EndNode & vbTab & valve.Diameter.ToString(inv) & vbTab & valve.ValveType.ToString & vbTab & valve.ValveSetting.ToString(inv) & vbTab & ";" & vbCrLf)
                End If
            Next
            Print(file, vbCrLf)

            Print(file, "[CURVES]" & vbCrLf)
            For Each curve As EPANetFile.EPA_Curve In curves
                If curve IsNot Nothing Then
                    ' Each curve opens with a comment line naming its axis types, then an optional
                    ' ';:Type:' line when Type is not empty.
                    Print(file, ";ID " & curve.XType & "  " & curve.YType & vbCrLf)
                    If curve.Type.Length > 0 Then
                        Print(file, ";:" & curve.Type & ":" & vbCrLf)
                    End If

                    '2.27.08
                    For i = 0 To curve.XValues.Length - 1
                        ' Points are counted by XValues' length, so YValues must be at least as
                        ' long. A point is written only when X exceeds the value returned by
                        ' COMMON.GetSpecialOutputFlags(0, True), which is called again for every
                        ' point. If Y does not also exceed it, the line carries only the curve ID
                        ' and X.
                        If curve.XValues(i) > COMMON.GetSpecialOutputFlags(0, True) Then
                            If curve.YValues(i) > COMMON.GetSpecialOutputFlags(0, True) Then
                                ' Point lines start with the curve ID and no leading space, unlike
                                ' the data rows of the other sections.
                                Print(file, curve.CurveID & vbTab & curve.XValues(i).ToString(inv) & vbTab & curve.YValues(i).ToString(inv) & vbCrLf)
                            Else
                                Print(file, curve.CurveID & vbTab & curve.XValues(i).ToString(inv) & vbCrLf)
                            End If
                        End If
                    Next
                End If
            Next
            Print(file, vbCrLf)

            Print(file, "[EMITTERS]" & vbCrLf)
            Print(file, ";ID" & vbTab & "Flow Coefficient" & vbCrLf)
            For Each emitter As EPANetFile.EPA_Emitter In emitters
                If emitter IsNot Nothing Then
                    ' One line per emitter gives its number and flow coefficient.
                    Print(file, " " & emitter.Number & vbTab & emitter.FlowCoefficient.ToString(inv) & vbTab & ";" & vbCrLf)
                End If
            Next
            Print(file, vbCrLf)

            Print(file, "[TIMES]" & vbCrLf)
            ' The time values are joined with & as they are, without invariant formatting.
            Print(file, "Duration           " & vbTab & timeInfo.Duration & vbCrLf)
            Print(file, "Hydraulic Timestep " & vbTab & timeInfo.HydroStep & vbCrLf)
            Print(file, "Quality Timestep   " & vbTab & timeInfo.QualStep & vbCrLf)
            Print(file, "Pattern Timestep   " & vbTab & timeInfo.PattStep & vbCrLf)
            Print(file, "Report Timestep    " & vbTab & timeInfo.ReportStep & vbCrLf)
            Print(file, "Report Start       " & vbTab & timeInfo.ReportStart & vbCrLf)
            Print(file, "Start ClockTime    " & vbTab & timeInfo.ClockStart & vbCrLf)
            Print(file, "Statistic          " & vbTab & timeInfo.Statistic & vbCrLf)
            Print(file, vbCrLf)

            Print(file, vbCrLf)

            Print(file, "[OPTIONS]" & vbCrLf)
            ' Keys such as Units, Headloss and Trials are written with their default conversion,
            ' and only those passed through ToString(inv) use the invariant format.
            Print(file, "Units            " & vbTab & options.Units & vbCrLf)
            Print(file, "Headloss         " & vbTab & options.HeadLossModel & vbCrLf)
            Print(file, "Specific Gravity " & vbTab & options.SysSpecGrav.ToString(inv) & vbCrLf)
            Print(file, "Viscosity        " & vbTab & options.SysViscosity.ToString(inv) & vbCrLf)
            Print(file, "Trials           " & vbTab & options.Trials & vbCrLf)
            Print(file, "Accuracy         " & vbTab & options.Accuracy.ToString(inv) & vbCrLf)
            Print(file, "CHECKFREQ        " & vbTab & options.CheckFrequency & vbCrLf)
            Print(file, "MAXCHECK         " & vbTab & options.MaxCheck & vbCrLf)
            Print(file, "DAMPLIMIT        " & vbTab & options.DampLimit & vbCrLf)
            Print(file, "Unbalanced       " & vbTab & options.ActionIfUnbalanced & vbCrLf)
            Print(file, "Pattern          " & vbTab & options.Pattern & vbCrLf)
            Print(file, "Demand Multiplier" & vbTab & options.DemandMult.ToString(inv) & vbCrLf)
            Print(file, "Emitter Exponent " & vbTab & options.EmitterExp.ToString(inv) & vbCrLf)
            Print(file, "Quality          " & vbTab & options.Quality & vbCrLf)
            Print(file, "Diffusivity      " & vbTab & options.Diffusivity.ToString(inv) & vbCrLf)
            Print(file, "Tolerance        " & vbTab & options.Tolerance.ToString(inv) & vbCrLf)
            Print(file, vbCrLf)

            Print(file, "[COORDINATES]" & vbCrLf)
            Print(file, ";Node" & vbTab & "X-Coord" & vbTab & "Y-Coord" & vbCrLf)
            For Each crd As EPANetFile.EPA_Coordinate In coord
                If crd IsNot Nothing Then
                    ' Coordinate rows are keyed by number, not by name.
                    Print(file, " " & crd.Number & vbTab & crd.X.ToString(inv) & vbTab & crd.Y.ToString(inv) & vbCrLf)
                End If
            Next
            Print(file, vbCrLf)

            Print(file, "[VERTICES]" & vbCrLf)
            Print(file, ";Link ID" & vbTab & "X-Coord" & vbTab & "Y-Coord" & vbCrLf)
            For Each vertex As EPANetFile.EPA_Vertex In vertices
                If vertex IsNot Nothing Then
                    ' Vertex rows put the vertex Number under the Link ID heading, with one X,Y
                    ' pair on each row.
                    Print(file, " " & vertex.Number & vbTab & vertex.X.ToString(inv) & vbTab & vertex.Y.ToString(inv) & vbCrLf)
                End If
            Next
            Print(file, vbCrLf)

            Print(file, "[LABELS]" & vbCrLf)
            Print(file, ";X" & vbTab & "Y" & vbTab & "Label" & vbCrLf)
            For Each label As EPANetFile.EPA_Label In labels
                If label IsNot Nothing Then
                    ' Convert.ToChar(34) is the double quote character, so each label text is
                    ' written in quotes. Label rows have no leading space.
                    Print(file, label.X.ToString(inv) & vbTab & label.Y.ToString(inv) & vbTab & Convert.ToChar(34) & label.Text & Convert.ToChar(34) & vbCrLf)
                End If
            Next
            Print(file, vbCrLf)

            ' [END] closes the file, and nothing is written after it.
            Print(file, "[END]" & vbCrLf)

        End Sub

        ''' <summary>
        ''' Appends one entry to allJcts and attaches the typed object at index in the array that
        ''' TypeIn selects, so that object must already have been added. allJcts must be non-Nothing
        ''' before the first call.
        ''' </summary>
        Public Sub AddCommonJct(ByVal NameIn As String, ByVal NumberIn As Integer, ByVal XIn As Double, ByVal YIn As Double,
                                    ByVal TypeIn As EPA_JunctionTypes, ByVal index As Integer, Optional ByVal emitterIndex As Integer = 0, Optional ByVal isCheckValve As Boolean = False)

            ' ReDim to the current Length grows the array by one and keeps its contents. With 3
            ' entries the upper bound becomes 3, giving 4 entries, and the new one sits at index
            ' 3. Each call copies the whole array.
            ReDim Preserve allJcts(allJcts.Length)
            allJcts(allJcts.Length - 1) = New EPANetFile.EPA_CommonJct
            allJcts(allJcts.Length - 1).setCommonJ(NameIn, NumberIn, XIn, YIn, TypeIn)

            ' A TypeIn that matches no case leaves the entry holding only its common name, number,
            ' coordinates and type.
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
                    ' A check valve is built fresh from pipes(index) instead of being taken from
                    ' valves. It keeps the pipe's number, end nodes and diameter, with setting 0
                    ' and type CV. It is not added to valves, so [VALVES] does not list it.
                    If isCheckValve Then
                        Dim vlv As New EPANetFile.EPA_Valve
                        vlv.setValve(pipes(index).Number, pipes(index).UpstreamNumber, pipes(index).DownstreamNumber, pipes(index).Diameter, 0, EPA_ValveTypes.CV, "", "", "")
                        allJcts(allJcts.Length - 1).setValve(vlv)
                    Else
                        allJcts(allJcts.Length - 1).setValve(valves(index))
                    End If
                ' An emitter entry holds both the junction at index and the emitter at
                ' emitterIndex. When emitterIndex is omitted, emitters(0) is attached.
                Case EPA_JunctionTypes.Emitter
                    allJcts(allJcts.Length - 1).setJct(jcts(index))
                    allJcts(allJcts.Length - 1).setEmitter(emitters(emitterIndex))
            End Select

        End Sub

        ''' <summary>
        ''' index is a position in allJcts and must already exist, e.g. the Length - 1 slot just
        ''' filled by AddCommonJct.
        ''' </summary>
        Public Sub SetCommonCoords(ByVal index As Integer, ByVal XIn As Double, ByVal YIn As Double)
            allJcts(index).setCoord(XIn, YIn)
        End Sub

        ''' <summary>
        ''' Appends a new junction to jcts by growing the array by one, the same way as
        ''' AddCommonJct, so jcts must be non-Nothing. Its position, jcts.Length - 1 after the call,
        ''' is the index AddCommonJct expects for a Jct or Emitter entry.
        ''' </summary>
        Public Sub AddJct(ByVal Name As String, ByVal Number As Integer, ByVal Elevation As Double, ByVal BaseDemand As Double, Optional ByVal DemandPattern As Integer = 0, Optional ByVal NameInFileIn As String = "")

            ReDim Preserve jcts(jcts.Length)
            jcts(jcts.Length - 1) = New EPANetFile.EPA_Jct
            jcts(jcts.Length - 1).setJunction(Name, Number, Elevation, BaseDemand, DemandPattern, NameInFileIn)

        End Sub

        ''' <summary>
        ''' Records a pipe and its direction on the junction whose in-file name matches JctName. An
        ''' unknown name is ignored without error.
        ''' </summary>
        Friend Sub SetPipeOnJct(ByVal JctName As String, ByVal PipeName As String, ByVal PipeDir As Integer)
            Dim tmpJct As EPANetFile.EPA_Jct = FindJctFromNameInFile(JctName)
            If tmpJct Is Nothing Then
                Exit Sub
            End If
            tmpJct.AddPipeToJct(PipeName, PipeDir)
        End Sub


    End Class

End Class
