' Imports an EPANET network file into the PCF object list and lets the user retype, select and
' filter the imported rows in a grid. ReadEPAFile works in two phases. First, each junction
' becomes a one-point object, keyed by its EPANET number in a local dictionary. Then each pipe
' copies its end points from those junction objects, with its own vertices in between, so
' junctions must be placed before pipes. The grid handlers store a per-row type override, where -1
' keeps the imported type and 999 means none. CheckSelections then turns the overrides into pipe
' visibility and junction icons in the diagram.
Option Explicit On
Imports System.IO.StringReader
Imports Northwoods.Go
Imports C1.Win.C1FlexGrid.Classic


Partial Friend Class TransferPipeLayout
    Inherits System.Windows.Forms.Form


    Public Sub ReadEPAFile(sFile As String)
        Dim a As PointF
        ' An empty path returns before PCFObjs is cleared, so the objects from any earlier import
        ' stay in place.
        If sFile = "" Then Exit Sub

        ' Both the junction loop and the pipe loop append to PCFObjs, so it is cleared once here,
        ' before either of them runs.
        PCFObjs.Clear()

        Dim JunctionArray() As EPANetFile.EPA_CommonJct


        ' **** write junctions

        Dim PCFObjects As New List(Of PCFObject)
        ' EPA is not local to this method, so the parsed network stays reachable from outside it
        ' after the import finishes.
        EPA = New EPANetFile(sFile)

        ' The loop below starts at index 1, so element 0 of this array is never imported.
        JunctionArray = EPA.EPAInfo.GetCommonJcts()

        Dim c, index, ii, t As Integer


        ' The unit type is only used to label elevations as feet or meters; the elevation numbers
        ' themselves are copied unconverted.
        Dim unittype As EPA_UnitType = EPA_GetUnitType(EPA.EPAInfo.options.Units)

        t = UBound(JunctionArray)
        c = 0
        ii = EPA.EPAInfo.GetNumPipes - 1
        index = 0
        Dim csMsgs As New List(Of String)

        Dim JunctionInsertTypeEnum As JunctionTypeEnum
        ' Maps each EPANET junction number to the object built for it. Pipes find their end
        ' coordinates only through this map, so a junction missing from it cannot anchor a pipe.
        Dim dp As New SortedDictionary(Of Integer, PCFObject)
        ' An exception stops the remaining junctions and shows a message, but pipe import below
        ' still runs against whatever junctions reached the map.
        Try

            ' **** write junctions
            For i As Integer = 1 To UBound(JunctionArray)

                a.X = CSng(JunctionArray(i).X)
                a.Y = CSng(JunctionArray(i).Y)
                Dim pp As New PointF(a.X, a.Y)
                ' Both flags are worked out for every junction, though only the plain junction
                ' case reads them.
                Dim deadend As Boolean = EPA_IsDeadEnd(JunctionArray(i).Number, EPA.EPAInfo)
                Dim hasflow As Boolean = EPA_IsAssignedFlow(JunctionArray(i).Number, EPA.EPAInfo)
                Dim newObject As New PCFObject(PCFObjectTypeEnum.None)

                Select Case JunctionArray(i).Type
                    Case EPANetFile.EPA_JunctionTypes.Jct

                        ' The order of the tests decides the type. A junction named "Heat
                        ' Exchanger 2" that is not a dead end but has an assigned flow and a base
                        ' demand of 5 becomes FLOW_KNOWN / AssignedPressure, not HeatExch.
                        If deadend Then
                            JunctionInsertTypeEnum = JunctionTypeEnum.DEAD_END
                            newObject.PCFObjectType = PCFObjectTypeEnum.DeadEnd
                        ElseIf hasflow And JunctionArray(i).jct.BaseDemand > 0 Then
                            JunctionInsertTypeEnum = JunctionTypeEnum.FLOW_KNOWN
                            newObject.PCFObjectType = PCFObjectTypeEnum.AssignedPressure
                        ElseIf JunctionArray(i).Name.Contains("Heat Exchanger") Then
                            JunctionInsertTypeEnum = JunctionTypeEnum.HEAT_EXCH
                            newObject.PCFObjectType = PCFObjectTypeEnum.HeatExch
                        Else
                            JunctionInsertTypeEnum = JunctionTypeEnum.BRANCH
                            newObject.PCFObjectType = PCFObjectTypeEnum.Branch
                        End If
                    ' Tanks and reservoirs are imported as the same Tank type, so the two cannot
                    ' be told apart afterwards by PCFObjectType.
                    Case EPANetFile.EPA_JunctionTypes.Tank
                        JunctionInsertTypeEnum = JunctionTypeEnum.TANK
                        newObject.PCFObjectType = PCFObjectTypeEnum.Tank

                    Case EPANetFile.EPA_JunctionTypes.Reservoir
                        JunctionInsertTypeEnum = JunctionTypeEnum.TANK
                        newObject.PCFObjectType = PCFObjectTypeEnum.Tank

                    Case EPANetFile.EPA_JunctionTypes.Pump
                        JunctionInsertTypeEnum = JunctionTypeEnum.PUMP
                        newObject.PCFObjectType = PCFObjectTypeEnum.Pump

                    Case EPANetFile.EPA_JunctionTypes.Valve
                        ' A valve type not listed here leaves PCFObjectType at None, the value the
                        ' object was constructed with.
                        Select Case JunctionArray(i).valve.ValveType
                            Case EPANetFile.EPA_ValveTypes.FCV
                                JunctionInsertTypeEnum = JunctionTypeEnum.CONTROL_VALVE
                                newObject.PCFObjectType = PCFObjectTypeEnum.ControlValveFCV 'control valve
                            Case EPANetFile.EPA_ValveTypes.GPV
                                JunctionInsertTypeEnum = JunctionTypeEnum.VALVE
                                newObject.PCFObjectType = PCFObjectTypeEnum.Valve
                            Case EPANetFile.EPA_ValveTypes.PBV
                                JunctionInsertTypeEnum = JunctionTypeEnum.CONTROL_VALVE 'control valve
                                newObject.PCFObjectType = PCFObjectTypeEnum.ControlValve
                            Case EPANetFile.EPA_ValveTypes.PRV
                                JunctionInsertTypeEnum = JunctionTypeEnum.CONTROL_VALVE 'control valve
                                newObject.PCFObjectType = PCFObjectTypeEnum.ControlValvePRV
                            Case EPANetFile.EPA_ValveTypes.PSV
                                JunctionInsertTypeEnum = JunctionTypeEnum.CONTROL_VALVE 'control valve
                                newObject.PCFObjectType = PCFObjectTypeEnum.ControlValvePSV
                            Case EPANetFile.EPA_ValveTypes.TCV
                                JunctionInsertTypeEnum = JunctionTypeEnum.VALVE
                                newObject.PCFObjectType = PCFObjectTypeEnum.Valve
                            Case EPANetFile.EPA_ValveTypes.CV
                                JunctionInsertTypeEnum = JunctionTypeEnum.CHECK_VALVE
                                newObject.PCFObjectType = PCFObjectTypeEnum.CheckValve

                        End Select

                    ' A junction type matched by no case keeps the None type set when the object
                    ' was created.
                    Case EPANetFile.EPA_JunctionTypes.Emitter

                        JunctionInsertTypeEnum = JunctionTypeEnum.SPRAY
                        newObject.PCFObjectType = PCFObjectTypeEnum.Spray
                End Select

                ' This centre point must stay first in the list, because pipes read PCFPoints(0)
                ' of their end junctions to find their coordinates.
                Dim pt As New PCFPoint("CENTRE-POINT", 0.0F, 0.0F, 0.0F, 0.0F, CStr(0))
                With pt
                    .pointCartesian = New PointF(pp.X, pp.Y)
                End With

                newObject.PCFPoints.Add(pt)

                With newObject
                    Select Case JunctionArray(i).Type

                        Case EPANetFile.EPA_JunctionTypes.Jct
                            ' This is an exact match, while the classification above uses
                            ' Contains. A junction named exactly "Heat Exchanger" gets no
                            ' elevation, but one named "Heat Exchanger 2" does.
                            If JunctionArray(i).Name <> "Heat Exchanger" Then

                                .PropElevationIn = CSng(JunctionArray(i).jct.Elevation)

                                If unittype = EPA_UnitType.Imperial Then
                                    .PropElevationUnits = "feet"
                                Else
                                    .PropElevationUnits = "meters"
                                End If
                                If JunctionInsertTypeEnum = JunctionTypeEnum.FLOW_KNOWN Then
                                    Dim eunits As String = EPA.EPAInfo.options.Units
                                End If
                            End If
                        Case EPANetFile.EPA_JunctionTypes.Emitter

                            .PropElevationIn = CSng(JunctionArray(i).jct.Elevation)
                            If unittype = EPA_UnitType.Imperial Then
                                .PropElevationUnits = "feet"
                            Else
                                .PropElevationUnits = "meters"
                            End If
                        ' Visual Basic cases do not fall through, so reservoirs and tanks get no
                        ' elevation at all rather than the pump branch below.
                        Case EPANetFile.EPA_JunctionTypes.Reservoir

                        Case EPANetFile.EPA_JunctionTypes.Tank
                        Case EPANetFile.EPA_JunctionTypes.Pump
                            .PropElevationIn = CSng(JunctionArray(i).pump.Elevation)
                            If unittype = EPA_UnitType.Imperial Then
                                .PropElevationUnits = "feet"
                            Else
                                .PropElevationUnits = "meters"
                            End If
                        Case EPANetFile.EPA_JunctionTypes.Valve

                            .PropElevationIn = CSng(JunctionArray(i).valve.Elevation)
                            If unittype = EPA_UnitType.Imperial Then
                                .PropElevationUnits = "feet"
                            Else
                                .PropElevationUnits = "meters"
                            End If

                    End Select

                End With

                c = c + 1
                ' Records the type chosen during import as text, before any user override is
                ' applied in the grid.
                newObject.PCFOriginalType = newObject.PCFObjectType.ToString

                ' The source EPANET junction is kept on the object for later property lookups.
                newObject.EPAJct = JunctionArray(i)
                PCFObjs.Add(newObject)

                ' With a repeated junction number, only the first object is reachable by pipes.
                ' Later duplicates are still added to PCFObjs.
                If Not dp.ContainsKey(JunctionArray(i).Number) Then
                    dp.Add(JunctionArray(i).Number, newObject)
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex, Me, "EPANET import encountered an error while placing junctions.")
        End Try
        ' A separate Try keeps a failure in the junction phase from stopping pipe import.
        Try

            ' **** write pipes

            For Each obj As EPANetFile.EPA_Pipe In EPA.EPAInfo.GetPipes()

                If obj IsNot Nothing Then

                    Dim newpipe As New PCFObject(PCFObjectTypeEnum.Pipe)

                    newpipe.PCFOriginalType = "Pipe"

                    ' Pipes whose status is CV skip this whole block, so they are still added
                    ' below but with no points.
                    If obj.Status <> EPANetFile.EPA_PipeStatus.CV Then

                        Dim u As Integer = obj.UpstreamNumber
                        Dim d As Integer = obj.DownstreamNumber
                        ' A pipe with a missing end is reported, lowers MaxPipeIndex and is not
                        ' added to PCFObjs.
                        If u = 0 Then
                            csMsgs.Add(obj.Name & " has no upstream junction or the junction does not exist")
                            MaxPipeIndex -= 1
                            Continue For
                        End If
                        If d = 0 Then
                            csMsgs.Add(obj.Name & " has no downstream junction or the junction does not exist")
                            MaxPipeIndex -= 1
                            Continue For
                        End If
                        ' An upstream number not found in the map skips the pipe silently: there
                        ' is no message, no change to MaxPipeIndex, and nothing is added.
                        If Not dp.ContainsKey(u) Then
                            Continue For
                        Else

                            Dim newpoint0 As New PointF
                            ' PointF is a structure, so the pipe gets its own copy of the junction
                            ' centre, not a link to it.
                            newpoint0 = dp(u).PCFPoints(0).pointCartesian
                            Dim pmt1 As New PCFPoint("END-POINT", 0.0F, 0.0F, 0.0F, 0.0F, CStr(0))
                            pmt1.pointCartesian = newpoint0
                            newpipe.PCFPoints.Add(pmt1)

                            ' Vertex element 0 is skipped. A pipe whose vertex array has an upper
                            ' bound of 0 goes straight from its upstream point to its downstream
                            ' point. A Nothing array makes UBound throw, which lands in the outer
                            ' Catch and ends the pipe loop.
                            For j As Integer = 1 To UBound(obj.vertices)
                                Dim newpoint As PointF
                                newpoint.X = CSng(obj.vertices(j).X)
                                newpoint.Y = CSng(obj.vertices(j).Y)
                                Dim pmt As New PCFPoint("END-POINT", 0.0F, 0.0F, 0.0F, 0.0F, CStr(0))
                                pmt.pointCartesian = newpoint

                                newpipe.PCFPoints.Add(pmt)

                            Next j

                            ' Errors while adding the closing point are swallowed, and the pipe is
                            ' still added with the points it already has.
                            Try


                                ' Zero was rejected above, so the Else branch covers only negative
                                ' numbers. For example, with upstream 4 and downstream -1, the
                                ' pipe runs from junction 4's centre, through its vertices, and
                                ' back to junction 4's centre. A positive downstream number that
                                ' is missing from the map leaves the pipe ending at its last
                                ' vertex.
                                If d > 0 Then
                                    If dp.ContainsKey(d) Then
                                        Dim newpoint2 As New PointF
                                        newpoint2 = dp(d).PCFPoints(0).pointCartesian
                                        Dim pmt2 As New PCFPoint("END-POINT", 0.0F, 0.0F, 0.0F, 0.0F, CStr(0))
                                        pmt2.pointCartesian = newpoint2

                                        newpipe.PCFPoints.Add(pmt2)

                                    End If
                                Else
                                    If dp.ContainsKey(u) Then

                                        Dim newpoint2 As New PointF
                                        newpoint2 = dp(u).PCFPoints(0).pointCartesian
                                        Dim pmt2 As New PCFPoint("END-POINT", 0.0F, 0.0F, 0.0F, 0.0F, CStr(0))
                                        pmt2.pointCartesian = newpoint2
                                        newpipe.PCFPoints.Add(pmt2)

                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                        ' Counts only the pipes that received an upstream point; pipes skipped by
                        ' Continue For never reach this line.
                        index += 1
                    End If
                    newpipe.EPAPipe = obj
                    PCFObjs.Add(newpipe)
                End If
            Next


        Catch ex As Exception
            ShowMessage(ex, Me, "")
        End Try
        ' Warnings gathered during pipe import are shown together once, one per line, after both
        ' phases have finished.
        If csMsgs.Count > 0 Then
            ShowMessage(String.Join(vbCrLf, csMsgs), MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
        ' Runs even after either phase has failed, over whatever objects were added.
        PCFObjs.FinalizePFCProperties()

    End Sub


    Private Sub grdPCFObjects_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCFObjects.AfterEdit

        ' Only rows after the header row are handled. CheckSelections still runs for every edit.
        If grdPCFObjects.Row > 0 Then
            ' Only column 3, the type column, changes the override. Columns 0 and 2 and every
            ' other column do nothing in this Select.
            Select Case e.Col
                Case 0
                Case 2
                Case 3

                    Dim objPCF As PCFObject
                    objPCF = CType(grdPCFObjects.RowData(grdPCFObjects.Row), PCFObject)
                    ' Spaces are removed so that combo text such as "Check Valve" matches the keys
                    ' below.
                    Dim obj As String = grdPCFObjects.Cell(CellPropertySettings.flexcpText, grdPCFObjects.Row, 3).ToString.Replace(" ", "")

                    ' For most choices, picking the type the object already has resets the
                    ' override to -1 rather than storing it. For example, a Pump row set to "Pump"
                    ' gets -1, while the same row set to "Tank" gets TANK. General Component,
                    ' Orifice and Venturi are always stored, "Pipe" always yields -1, and "None"
                    ' yields 999.
                    If obj = "Pipe" Then
                        objPCF.PCFObjectTypeOverride = CType(-1, JunctionTypeEnum)

                    ElseIf obj = "Bend" Then
                        objPCF.PCFObjectTypeOverride = JunctionTypeEnum.ELBOW
                        ' A bend choice counts as unchanged for objects of either the Bend or the
                        ' Elbow type.
                        If objPCF.PCFObjectType = PCFObjectTypeEnum.Bend Or objPCF.PCFObjectType = PCFObjectTypeEnum.Elbow Then
                            objPCF.PCFObjectTypeOverride = CType(-1, JunctionTypeEnum)
                        End If
                    ElseIf obj = "Branch" Then
                        objPCF.PCFObjectTypeOverride = JunctionTypeEnum.BRANCH
                        If objPCF.PCFObjectType = PCFObjectTypeEnum.Branch Then
                            objPCF.PCFObjectTypeOverride = CType(-1, JunctionTypeEnum)
                        End If
                    ElseIf obj = "CheckValve" Then
                        objPCF.PCFObjectTypeOverride = JunctionTypeEnum.CHECK_VALVE
                        If objPCF.PCFObjectType = PCFObjectTypeEnum.CheckValve Then
                            objPCF.PCFObjectTypeOverride = CType(-1, JunctionTypeEnum)
                        End If

                    ElseIf obj = "ControlValve" Then
                        objPCF.PCFObjectTypeOverride = JunctionTypeEnum.CONTROL_VALVE
                        If objPCF.PCFObjectType = PCFObjectTypeEnum.ControlValve Then
                            objPCF.PCFObjectTypeOverride = CType(-1, JunctionTypeEnum)
                        End If
                    ElseIf obj = "DeadEnd" Then
                        objPCF.PCFObjectTypeOverride = JunctionTypeEnum.DEAD_END
                        If objPCF.PCFObjectType = PCFObjectTypeEnum.DeadEnd Then
                            objPCF.PCFObjectTypeOverride = CType(-1, JunctionTypeEnum)
                        End If

                    ElseIf obj = "GeneralComponent" Then
                        objPCF.PCFObjectTypeOverride = JunctionTypeEnum.GENCOMP
                    ElseIf obj = "HeatExchanger" Then
                        objPCF.PCFObjectTypeOverride = JunctionTypeEnum.HEAT_EXCH
                        If objPCF.PCFObjectType = PCFObjectTypeEnum.HeatExch Then
                            objPCF.PCFObjectTypeOverride = CType(-1, JunctionTypeEnum)
                        End If
                    ElseIf obj = "Orifice" Then
                        objPCF.PCFObjectTypeOverride = JunctionTypeEnum.ORIFICE
                    ElseIf obj = "Pump" Then
                        objPCF.PCFObjectTypeOverride = JunctionTypeEnum.PUMP
                        If objPCF.PCFObjectType = PCFObjectTypeEnum.Pump Then
                            objPCF.PCFObjectTypeOverride = CType(-1, JunctionTypeEnum)
                        End If
                    ElseIf obj = "AreaChange" Then
                        objPCF.PCFObjectTypeOverride = JunctionTypeEnum.AREA_CHANGE
                        If objPCF.PCFObjectType = PCFObjectTypeEnum.Reducer Then
                            objPCF.PCFObjectTypeOverride = CType(-1, JunctionTypeEnum)
                        End If
                    ElseIf obj = "ReliefValve" Then
                        objPCF.PCFObjectTypeOverride = JunctionTypeEnum.RELIEF_VALVE
                        If objPCF.PCFObjectType = PCFObjectTypeEnum.ReliefValve Then
                            objPCF.PCFObjectTypeOverride = CType(-1, JunctionTypeEnum)
                        End If
                    ElseIf obj = "Spray" Then
                        objPCF.PCFObjectTypeOverride = JunctionTypeEnum.SPRAY
                        If objPCF.PCFObjectType = PCFObjectTypeEnum.Spray Then
                            objPCF.PCFObjectTypeOverride = CType(-1, JunctionTypeEnum)
                        End If
                    ElseIf obj = "Tank" Then
                        objPCF.PCFObjectTypeOverride = JunctionTypeEnum.TANK
                        If objPCF.PCFObjectType = PCFObjectTypeEnum.Tank Then
                            objPCF.PCFObjectTypeOverride = CType(-1, JunctionTypeEnum)
                        End If
                    ElseIf obj = "Tee" Then
                        objPCF.PCFObjectTypeOverride = JunctionTypeEnum.TEE_AND_WYE
                        If objPCF.PCFObjectType = PCFObjectTypeEnum.Tee Then
                            objPCF.PCFObjectTypeOverride = CType(-1, JunctionTypeEnum)
                        End If
                    ElseIf obj = "Valve" Then
                        objPCF.PCFObjectTypeOverride = JunctionTypeEnum.VALVE
                        If objPCF.PCFObjectType = PCFObjectTypeEnum.Valve Then
                            objPCF.PCFObjectTypeOverride = CType(-1, JunctionTypeEnum)
                        End If
                    ElseIf obj = "Venturi" Then
                        objPCF.PCFObjectTypeOverride = JunctionTypeEnum.VENTURI
                    ElseIf obj = "AssignedPressure" Then
                        objPCF.PCFObjectTypeOverride = JunctionTypeEnum.PRESSURE_KNOWN
                        If objPCF.PCFObjectType = PCFObjectTypeEnum.AssignedPressure Then
                            objPCF.PCFObjectTypeOverride = CType(-1, JunctionTypeEnum)
                        End If
                    ElseIf obj = "None" Then
                        objPCF.PCFObjectTypeOverride = CType(999, JunctionTypeEnum)

                    Else

                        ' Any text not matched above, including an empty cell, falls back to
                        ' BRANCH.
                        objPCF.PCFObjectTypeOverride = JunctionTypeEnum.BRANCH
                    End If


                    ' Reuses the row-change handler to refresh the properties list and the combo
                    ' settings for the edited row.
                    grdPCFObjects_RowColChange(grdPCFObjects, Nothing)
                Case Else

            End Select
            grdPCFObjects.EndUpdate()
        End If
        CheckSelections()

    End Sub
    ''' <summary>
    ''' Rebuilds the diagram state from the grid. Grid row r corresponds to the TempObjects key r -
    ''' 1, because grid row 0 is the header.
    ''' </summary>
    Sub CheckSelections()

        ' The diagram selection is cleared first, so afterwards it holds exactly the rows whose
        ' column 0 box is checked.
        FORMWorkspace.DiagramWS.Selection.Clear()

        For Row As Integer = 1 To grdPCFObjects.Rows - 1
            If grdPCFObjects.Cell(CellPropertySettings.flexcpChecked, Row, 0) = CellCheckedSettings.flexChecked Then

                Call SelectTempObject(Row - 1)
            End If


            Dim e As PCFObject
            e = TryCast(grdPCFObjects.RowData(Row), PCFObject)
            If e Is Nothing Then Continue For
            Try

                ' A pipe row is visible only while its override is -1, so choosing "None" on a
                ' pipe row hides its diagram pipe.
                If e.PCFObjectType = PCFObjectTypeEnum.Pipe Then
                    If e.PCFObjectTypeOverride = CType(-1, JunctionTypeEnum) Then
                        DirectCast(TempObjects(Row - 1), TempPipe).Visible = True
                    Else
                        DirectCast(TempObjects(Row - 1), TempPipe).Visible = False
                    End If
                Else
                    If e.PCFObjectTypeOverride = CType(-1, JunctionTypeEnum) Then
                        ' Only this branch checks the key first. The other branches index
                        ' TempObjects directly, and a missing key or a pipe object there throws
                        ' into the empty Catch, leaving that row's diagram object as it was.
                        If TempObjects.ContainsKey(Row - 1) Then

                            ' The junction type's numeric value indexes COMPDATA.ToolboxData, so
                            ' the icon and rotation come from the defaults for the originally
                            ' imported type.
                            Dim jt As JunctionTypeEnum = CType(DirectCast(TempObjects(Row - 1), TempJct).OriginalJunctionType, JunctionTypeEnum)

                            DirectCast(TempObjects(Row - 1), TempJct).Image = CType(JUNCTION.GetJunctionIcon(jt, COMPDATA.ToolboxData(CInt(jt)).UserDefaultIcon, COMPDATA.ToolboxData(CInt(jt)).UserDefaultRotation, Color.LightGreen, False), Image)
                        End If

                    ElseIf e.PCFObjectTypeOverride = CType(999, JunctionTypeEnum) Then
                        ' The 999 "None" override is handled here before the Else branch, so it is
                        ' never used as a ToolboxData index below.
                        DirectCast(TempObjects(Row - 1), TempJct).Image = Nothing
                    Else

                        DirectCast(TempObjects(Row - 1), TempJct).Image = CType(JUNCTION.GetJunctionIcon(e.PCFObjectTypeOverride, COMPDATA.ToolboxData(CInt(e.PCFObjectTypeOverride)).UserDefaultIcon, COMPDATA.ToolboxData(CInt(e.PCFObjectTypeOverride)).UserDefaultRotation, Color.LightGreen, False), Image)

                    End If
                End If

            Catch ex As Exception

            End Try
        Next
        ' Collects every point of every currently visible pipe, so that junction visibility can be
        ' judged against them.
        Dim TempPipePoints As New List(Of PointF)
        For Each tpipe As GoObject In TempObjects.Values
            If TypeOf tpipe Is TempPipe Then
                Dim pipe As TempPipe = CType(tpipe, TempPipe)
                If pipe.Visible Then
                    For k As Integer = 0 To pipe.PointsCount - 1
                        Dim p As PointF = CType(pipe.GetPoint(k), PointF)
                        TempPipePoints.Add(p)
                    Next
                End If
            End If
        Next


        For Each tjct As GoObject In TempObjects.Values
            If TypeOf tjct Is TempJct Then
                Dim joint As TempJct = CType(tjct, TempJct)

                ' The match uses exact PointF equality. A junction shows only when some visible
                ' pipe has a point at precisely its centre, so junctions attached to no visible
                ' pipe are hidden.
                If TempPipePoints.Contains(joint.Center) Then
                    joint.Visible = True
                Else
                    joint.Visible = False
                End If

            End If
        Next
        grdPCFObjects.Invalidate()
    End Sub

    Private Sub grdPCFObjects_RowColChange(sender As Object, e As System.EventArgs) Handles grdPCFObjects.RowColChange
        ' The list is cleared before the guards below, so the header row or a row with no object
        ' leaves it empty.
        lstProperties.Items.Clear()
        If grdPCFObjects.Row <= 0 Then Exit Sub
        Dim jt3 As PCFObject
        jt3 = CType(grdPCFObjects.RowData(grdPCFObjects.Row), PCFObject)
        If jt3 Is Nothing Then Exit Sub
        ' Hidden rows show no properties, but the column 3 combo is still configured for them
        ' below.
        If Not grdPCFObjects.RowHidden(grdPCFObjects.Row) Then

            ' The object's text is split on carriage returns, with each piece becoming one list
            ' entry; the Advanced box selects the longer form.
            For Each line As String In jt3.ToString(chkAdvanced.Checked).Split(Chr(13))
                lstProperties.Items.Add(line)

            Next
        End If
        ' Display names contain spaces, which AfterEdit strips before matching. When
        ' CurrentAppNumber is "9", Bend and Heat Exchanger are left out of the offered list.
        Dim combos As String = "None|Area Change|Assigned Pressure|Bend|Branch|Check Valve|Control Valve|Dead End|General Component|Heat Exchanger|Orifice|Pump|Relief Valve|Spray|Tank|Tee|Valve|Venturi"
        If CurrentAppNumber = "9" Then

            combos = "None|Area Change|Assigned Pressure|Branch|Check Valve|Control Valve|Dead End|General Component|Orifice|Pump|Relief Valve|Spray|Tank|Tee|Valve|Venturi"
        End If

        If grdPCFObjects.Col = 3 Then
            Dim add As Boolean = False
            Dim add2 As Boolean = False
            ' Objects of type None, and original "BEND" rows while bends are being imported as
            ' pipes, are made read-only in column 3.
            If jt3.PCFObjectType = PCFObjectTypeEnum.None Then

                add = True
            End If
            If CStr(jt3.PCFOriginalType) = "BEND" And chk_ImportBendsAsPipes.Checked Then
                add = True
            Else

            End If
            If Not jt3.PCFObjectTypeOverride = CType(-1, JunctionTypeEnum) Then
                add2 = True

            End If

            If add Then
                grdPCFObjects.ColumnCollection(3).AllowEditing = False
            Else

                ' Rows whose column 2 reads "Element" or contains "PIPE" in any case can only
                ' toggle between None and Pipe.
                If grdPCFObjects.Cell(CellPropertySettings.flexcpText, grdPCFObjects.Row, 2) = "Element" Or grdPCFObjects.Cell(CellPropertySettings.flexcpText, grdPCFObjects.Row, 2).ToString.ToUpper.Contains("PIPE") Then
                    grdPCFObjects.ColumnCollection(3).AllowEditing = True
                    grdPCFObjects.ColComboList(3) = "None|Pipe"
                Else
                    grdPCFObjects.ColumnCollection(3).AllowEditing = True
                    grdPCFObjects.ColComboList(3) = combos


                End If
            End If


        Else

            grdPCFObjects.ColumnCollection(3).AllowEditing = False
        End If

    End Sub


    ''' <summary>
    ''' Hides rows by the text in column 4. When PointsOnly is True, a row whose text is blank or
    ''' only spaces is hidden. When it is False, every row is shown again.
    ''' </summary>
    Public Sub grdPCFObjectsFilterObjectsWithPoints(PointsOnly As Boolean)

        For i As Integer = 1 To grdPCFObjects.Rows - 1
            Dim add As Boolean
            If grdPCFObjects.Cell(CellPropertySettings.flexcpText, i, 4).ToString.Trim = "" Then
                If PointsOnly Then
                    add = False 'skip missing points
                Else
                    add = True
                End If
            Else
                add = True
            End If
            grdPCFObjects.RowHidden(i) = (add = False)

        Next

    End Sub

End Class
