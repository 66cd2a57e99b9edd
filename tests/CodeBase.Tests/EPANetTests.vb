Imports System.Drawing
Imports System.IO
Imports System.Reflection

' Exporting the model to EPANET: the program, set up as its start sets it up behind its checks, gets
' two branches placed as the workspace places them and a pipe between them. The EPANET export window
' is opened as File > Export to EPANET opens it (MNU_File_ExportEPA); a file is named in it as its
' browse button names one and its Export button is clicked. The .inp file written holds both
' junctions and the pipe between them.
Public Class EPANetTests

    <Fact>
    Public Sub ExportWritesTheJunctionsAndPipeToAnInpFile()
        TestProgram.SetUpProgram()

        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.BRANCH, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.BRANCH, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        JctObj(1).Elevation = 10
        JctObj(1).ElevationUnits = "feet"
        JctObj(2).Elevation = 4
        JctObj(2).ElevationUnits = "feet"
        AddPipe(JctObj(1), JctObj(2))
        AutoConnectAll(False)
        ' A tank placed here has a surface pressure and no liquid elevation: its reservoir head is that pressure.
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 300, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        JctObj(3).JTank.SurfacePressure = 10
        JctObj(3).JTank.SurfacePressureUnits = "psia"

        Dim file As String = Path.Combine(Path.GetTempPath(), "EPANetTests" & Process.GetCurrentProcess().Id & ".inp")
        Dim messages As New List(Of String)
        Dim exported As Boolean = False
        Dim timer As New Timer()
        timer.Interval = 300
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal OrElse o.GetType().Name.Contains("MessageBox"))
                                   If f Is Nothing Then Return
                                   If TypeOf f Is TransferEPA Then
                                       If exported Then Return
                                       exported = True
                                       Dim w As TransferEPA = CType(f, TransferEPA)
                                       ' What the browse button does once a file is chosen.
                                       w.TXT_Path.Text = file
                                       w.BTN_Export.Enabled = True
                                       ' Clicked after this tick returns, so the timer keeps ticking under the message the export shows.
                                       w.BeginInvoke(New MethodInvoker(AddressOf w.BTN_Export.PerformClick))
                                   Else
                                       ' The message the export ends with is read and closed.
                                       messages.Add(String.Join("|", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)) & f.Text)
                                       f.Close()
                                   End If
                               End Sub
        timer.Start()
        Try
            GetType(MDI_Form).GetMethod("MNU_File_ExportEPA", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FORMMDI, Nothing)
            timer.Stop()

            Assert.True(exported, "the EPANET export window did not open")
            Assert.True(System.IO.File.Exists(file), "no .inp file was written; messages: " & String.Join(vbLf, messages))
            Dim lines As String() = System.IO.File.ReadAllLines(file)
            Dim jcts As List(Of String()) = Section(lines, "[JUNCTIONS]")
            Dim pipes As List(Of String()) = Section(lines, "[PIPES]")

            Assert.Equal({CStr(JctObj(1).Number), CStr(JctObj(2).Number)}, jcts.Select(Function(r) r(0)).OrderBy(Function(n) CInt(n)).ToArray())
            Assert.Equal("10", jcts.First(Function(r) r(0) = CStr(JctObj(1).Number))(1))
            Assert.Single(pipes)
            Assert.Equal({CStr(PipeObj(1).Number), CStr(JctObj(1).Number), CStr(JctObj(2).Number)}, pipes(0).Take(3).ToArray())
            Assert.Equal({CStr(JctObj(3).Number), "23.07"}, Section(lines, "[RESERVOIRS]").Single().Take(2).ToArray())
            Assert.DoesNotContain(messages, Function(m) m.Contains("Conversion"))
        Finally
            timer.Stop()
            timer.Dispose()
            ' File > New without its save prompt: the test's model is dropped.
            ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
            FORMMDI.MNU_FileNew()
            If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
        End Try
    End Sub

    ' Importing from EPANET: a model of two branches and a pipe is exported with the program's own
    ' export (as above), File > New empties the workspace, and the .inp file written is imported
    ' through the EPANET import window as File > Import from EPANET opens it (MNU_File_ImportEPA):
    ' its path is named as its browse button names one and its Import button is clicked. Both
    ' junctions and the pipe between them come back on the workspace, with the file's numbers,
    ' length and diameter.
    <Fact>
    Public Sub ImportPlacesTheJunctionsAndPipeOfAnInpFile()
        TestProgram.SetUpProgram()
        SolverTests.NewModel()

        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.BRANCH, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.BRANCH, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        JctObj(1).Elevation = 10
        JctObj(1).ElevationUnits = "feet"
        JctObj(2).Elevation = 4
        JctObj(2).ElevationUnits = "feet"
        AddPipe(JctObj(1), JctObj(2))
        AutoConnectAll(False)
        Dim jctNumbers As Integer() = {JctObj(1).Number, JctObj(2).Number}
        Dim pipeNumber As Integer = PipeObj(1).Number

        Dim file As String = Path.Combine(Path.GetTempPath(), "EPANetImport" & Process.GetCurrentProcess().Id & ".inp")
        Dim messages As New List(Of String)
        Try
            Assert.True(RunTransferWindow("MNU_File_ExportEPA", file, messages), "the EPANET export window did not open")
            Assert.True(System.IO.File.Exists(file), "no .inp file was written; messages: " & String.Join(vbLf, messages))
            SolverTests.NewModel()
            Assert.Equal(0, MaxJctIndex)
            messages.Clear()

            Assert.True(RunTransferWindow("MNU_File_ImportEPA", file, messages), "the EPANET import window did not open")

            Dim msg As String = "messages: " & String.Join(vbLf, messages)
            Assert.True(MaxJctIndex = 2, "junctions imported: " & MaxJctIndex & "; " & msg)
            Assert.True(MaxPipeIndex = 1, "pipes imported: " & MaxPipeIndex & "; " & msg)
            Assert.Equal(jctNumbers, {JctObj(1).Number, JctObj(2).Number})
            Assert.Equal(10.0, CDbl(JctObj(1).Elevation), 3)
            ' The pipe is drawn from junction centre to junction centre; the program joins pipe ends to
            ' junctions when it connects the model (as a run does).
            AutoConnectAll(False)
            ' Pipe number, its end junctions, length (feet) and diameter (inches), as the file holds them.
            With PipeObj(1)
                Assert.Equal(pipeNumber & "|1|2|100|2", .Number & "|" & .UpstreamJctIndex & "|" & .DownstreamJctIndex & "|" & Math.Round(.LengthTotal, 3) & "|" & Math.Round(.ID, 3))
                Assert.Same(FORMWorkspace.DiagramWS.Document, .GoPipe.Document)
            End With
        Finally
            ' File > New without its save prompt: the imported model is dropped.
            SolverTests.NewModel()
            If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
        End Try
    End Sub

    ' An .inp file as users write it by hand: its last section ([COORDINATES]) runs to the end of
    ' the file with no closing header, and a junction feeding the pipe has a demand of 2.5 gal/min.
    ' The import reads it whole and the demand junction keeps its 2.5 as the assigned flow.
    <Fact>
    Public Sub ImportReadsALastSectionWithoutHeaderAndAFractionalDemand()
        TestProgram.SetUpProgram()
        SolverTests.NewModel()
        Dim file As String = Path.Combine(Path.GetTempPath(), "EPANetDemand" & Process.GetCurrentProcess().Id & ".inp")
        System.IO.File.WriteAllLines(file, {"[JUNCTIONS]", " 1" & vbTab & "10" & vbTab & "2.5", " 2" & vbTab & "4" & vbTab & "0",
                                            "[PIPES]", " 1" & vbTab & "1" & vbTab & "2" & vbTab & "100" & vbTab & "2" & vbTab & "0.0018" & vbTab & "0",
                                            "[OPTIONS]", "Units" & vbTab & "GPM",
                                            "[COORDINATES]", " 1" & vbTab & "0" & vbTab & "0", " 2" & vbTab & "400" & vbTab & "0"})
        Dim messages As New List(Of String)
        Try
            Assert.True(RunTransferWindow("MNU_File_ImportEPA", file, messages), "the EPANET import window did not open")

            Dim msg As String = "messages: " & String.Join(vbLf, messages)
            Assert.True(MaxJctIndex = 2 AndAlso MaxPipeIndex = 1, "junctions, pipes imported: " & MaxJctIndex & ", " & MaxPipeIndex & "; " & msg)
            Dim demand As CJctCommon = JctObj.First(Function(j) j IsNot Nothing AndAlso j.Number = 1)
            Assert.Equal(JunctionTypeEnum.FLOW_KNOWN, CType(demand.JctType, JunctionTypeEnum))
            Assert.Equal(2.5, CDbl(demand.JFlowKnown.Flow), 3)
        Finally
            SolverTests.NewModel()
            If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
        End Try
    End Sub

    ' An .inp file whose junction 3 has no coordinate (EPANET draws such a junction nowhere): the
    ' import places the rest, junctions 1 and 2 and the pipe between them.
    <Fact>
    Public Sub ImportPlacesTheRestOfAFileWithAJunctionWithoutCoordinate()
        TestProgram.SetUpProgram()
        SolverTests.NewModel()
        Dim file As String = Path.Combine(Path.GetTempPath(), "EPANetNoCoord" & Process.GetCurrentProcess().Id & ".inp")
        System.IO.File.WriteAllLines(file, {"[JUNCTIONS]", " 1	10	0", " 2	4	0", " 3	4	0",
                                            "[PIPES]", " 1	1	2	100	2	0.0018	0", " 2	2	3	100	2	0.0018	0",
                                            "[OPTIONS]", "Units	GPM",
                                            "[COORDINATES]", " 1	0	0", " 2	400	0", "[END]"})
        Dim messages As New List(Of String)
        Try
            Assert.True(RunTransferWindow("MNU_File_ImportEPA", file, messages), "the EPANET import window did not open")
            Assert.True(MaxJctIndex = 2 AndAlso MaxPipeIndex = 1, "junctions, pipes imported: " & MaxJctIndex & ", " & MaxPipeIndex & "; messages: " & String.Join(vbLf, messages))
            Assert.Equal({1, 2}, {JctObj(1).Number, JctObj(2).Number})
        Finally
            SolverTests.NewModel()
            If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
        End Try
    End Sub

    ' Valve 6 and valve 3 of an .inp file whose nodes run up to 5: valve 3 shares its number with
    ' junction 3, so it is numbered anew, with a number no other junction has.
    <Fact>
    Public Sub ImportNumbersTwoValvesApart()
        TestProgram.SetUpProgram()
        SolverTests.NewModel()
        Dim file As String = Path.Combine(Path.GetTempPath(), "EPANetValves" & Process.GetCurrentProcess().Id & ".inp")
        System.IO.File.WriteAllLines(file, {"[JUNCTIONS]", " 2	10	0", " 3	8	0", " 4	6	0", " 5	4	0",
                                            "[RESERVOIRS]", " 1	200",
                                            "[PIPES]", " 1	1	2	100	2	0.0018	0", " 7	3	4	100	2	0.0018	0",
                                            "[VALVES]", " 6	2	3	2	PRV	50	0", " 3	4	5	2	PRV	40	0",
                                            "[OPTIONS]", "Units	GPM",
                                            "[COORDINATES]", " 1	0	0", " 2	100	0", " 3	200	0", " 4	300	0", " 5	400	0", "[END]"})
        Dim messages As New List(Of String)
        Try
            Assert.True(RunTransferWindow("MNU_File_ImportEPA", file, messages), "the EPANET import window did not open")
            ' The reservoir, the four junctions and the two valves.
            Assert.Equal({1, 2, 3, 4, 5, 6, 7}, JctObj.Skip(1).Select(Function(j) j.Number).OrderBy(Function(n) n).ToArray())
        Finally
            SolverTests.NewModel()
            If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
        End Try
    End Sub

    ' Junction 3 of an .inp file lies on junction 2 and joins pipe 1 (from junction 1) to pipe 2
    ' (to junction 4): the import merges it into junction 2, and both pipes come in joined to it.
    <Fact>
    Public Sub ImportJoinsBothPipesOfAnOverlaidJunction()
        TestProgram.SetUpProgram()
        SolverTests.NewModel()
        Dim file As String = Path.Combine(Path.GetTempPath(), "EPANetOverlaid" & Process.GetCurrentProcess().Id & ".inp")
        System.IO.File.WriteAllLines(file, {"[JUNCTIONS]", " 1	10	0", " 2	4	0", " 3	4	0", " 4	2	0",
                                            "[PIPES]", " 1	1	3	100	2	0.0018	0", " 2	3	4	100	2	0.0018	0",
                                            "[OPTIONS]", "Units	GPM",
                                            "[COORDINATES]", " 1	0	0", " 2	400	0", " 3	400	0", " 4	800	0", "[END]"})
        Dim messages As New List(Of String)
        Try
            Assert.True(RunTransferWindow("MNU_File_ImportEPA", file, messages), "the EPANET import window did not open")
            Assert.True(MaxPipeIndex = 2, "pipes imported: " & MaxPipeIndex & "; messages: " & String.Join(vbLf, messages))
            AutoConnectAll(False)
            Assert.Equal("1-2|2-4", String.Join("|", PipeObj.Skip(1).OrderBy(Function(p) p.Number).Select(Function(p) JctObj(p.UpstreamJctIndex).Number & "-" & JctObj(p.DownstreamJctIndex).Number)))
        Finally
            SolverTests.NewModel()
            If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
        End Try
    End Sub

    ' A metric .inp file in MLD (million litres a day) with the D-W head loss: the demand of 2.5 MLD
    ' comes in as 2500 m3/day and the pipe's roughness of 0.26 as millimetres, as the file means them.
    <Fact>
    Public Sub ImportTakesMLDDemandsAndMetricRoughness()
        TestProgram.SetUpProgram()
        SolverTests.NewModel()
        Dim file As String = Path.Combine(Path.GetTempPath(), "EPANetMLD" & Process.GetCurrentProcess().Id & ".inp")
        System.IO.File.WriteAllLines(file, {"[JUNCTIONS]", " 1" & vbTab & "10" & vbTab & "2.5", " 2" & vbTab & "4" & vbTab & "0",
                                            "[PIPES]", " 1" & vbTab & "1" & vbTab & "2" & vbTab & "100" & vbTab & "50" & vbTab & "0.26" & vbTab & "0",
                                            "[OPTIONS]", "Units" & vbTab & "MLD", "Headloss" & vbTab & "D-W",
                                            "[COORDINATES]", " 1" & vbTab & "0" & vbTab & "0", " 2" & vbTab & "400" & vbTab & "0", "[END]"})
        Dim messages As New List(Of String)
        Try
            Assert.True(RunTransferWindow("MNU_File_ImportEPA", file, messages), "the EPANET import window did not open")

            Dim msg As String = "messages: " & String.Join(vbLf, messages)
            Assert.True(MaxJctIndex = 2 AndAlso MaxPipeIndex = 1, "junctions, pipes imported: " & MaxJctIndex & ", " & MaxPipeIndex & "; " & msg)
            Dim demand As CJctCommon = JctObj.First(Function(j) j IsNot Nothing AndAlso j.Number = 1)
            Assert.Equal("2500 m3/day", Math.Round(demand.JFlowKnown.Flow, 3) & " " & demand.JFlowKnown.FlowUnits)
            Assert.Equal("0.26 mm", Math.Round(PipeObj(1).Roughness, 3) & " " & PipeObj(1).RoughnessUnits)
        Finally
            SolverTests.NewModel()
            If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
        End Try
    End Sub

    ' Opens the EPANET transfer window through the given MDI_Form routine; a timer names the file
    ' in it as its browse button names one, clicks its Export or Import button, and reads and
    ' closes every message and list the program shows after it. True when the window opened.
    Friend Shared Function RunTransferWindow(ByVal Routine As String, ByVal file As String, ByVal messages As List(Of String)) As Boolean
        Dim opened As Boolean = False
        Dim timer As New Timer()
        timer.Interval = 300
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal OrElse o.GetType().Name.Contains("MessageBox"))
                                   If f Is Nothing Then Return
                                   If TypeOf f Is TransferEPA Then
                                       If opened Then Return
                                       opened = True
                                       Dim w As TransferEPA = CType(f, TransferEPA)
                                       w.TXT_Path.Text = file
                                       Dim button As Button = If(w.BTN_Export.Visible, w.BTN_Export, w.Btn_Import)
                                       button.Enabled = True
                                       ' Clicked after this tick returns, so the timer keeps ticking under what the click shows.
                                       w.BeginInvoke(New MethodInvoker(AddressOf button.PerformClick))
                                   Else
                                       messages.Add(String.Join("|", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)) & f.Text)
                                       f.Close()
                                   End If
                               End Sub
        timer.Start()
        Try
            GetType(MDI_Form).GetMethod(Routine, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FORMMDI, Nothing)
            Application.DoEvents()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return opened
    End Function

    ' The data rows of one section of the .inp file (not its ";" heading), split at the tabs.
    Friend Shared Function Section(ByVal lines As String(), ByVal Header As String) As List(Of String())
        Dim rows As New List(Of String())
        Dim i As Integer = Array.IndexOf(lines, Header) + 1
        Assert.True(i > 0, Header & " is missing from the file")
        While i < lines.Length AndAlso lines(i).Trim() <> "" AndAlso Not lines(i).StartsWith("[")
            If Not lines(i).StartsWith(";") Then rows.Add(lines(i).Split(ControlChars.Tab).Select(Function(s) s.Trim()).ToArray())
            i += 1
        End While
        Return rows
    End Function

    ' A pipe drawn from the centre of one junction to the centre of the other.
    Private Shared Sub AddPipe(ByVal FromJct As CJctCommon, ByVal ToJct As CJctCommon)
        MaxPipeIndex = MaxPipeIndex + 1
        ReDim Preserve PipeObj(MaxPipeIndex)
        PipeObj(MaxPipeIndex) = New CPipe
        With PipeObj(MaxPipeIndex)
            .PipeIndex = MaxPipeIndex
            .ScenarioName = ScenarioMgr.CurrentPathName
            .Number = FindAvailPipeNum(-1)
            .GoPipe.AFTPipe = PipeObj(MaxPipeIndex)
            FORMWorkspace.DiagramWS.Document.Add(.GoPipe)
            .GoPipe.RealLink.AddPoint(New PointF(FromJct.CenterX, FromJct.CenterY))
            .GoPipe.RealLink.AddPoint(New PointF(ToJct.CenterX, ToJct.CenterY))
            .AddLengthSegment(100, 0)
            .LengthUnits = "feet"
            .ID = 2
            .IDUnits = "inches"
            .Roughness = 0.0018
            .RoughnessUnits = "inches"
        End With
    End Sub

    ' An .inp file in GPM whose reservoir feeds junction 2 through pump 3 with a HEAD curve: the
    ' pump comes in with its curve's flow in gal/min and its head in feet.
    <Fact>
    Public Sub ImportGivesAPumpItsCurvesFlowAndHeadUnits()
        TestProgram.SetUpProgram()
        SolverTests.NewModel()
        Dim file As String = Path.Combine(Path.GetTempPath(), "EPANetPump" & Process.GetCurrentProcess().Id & ".inp")
        System.IO.File.WriteAllLines(file, {"[JUNCTIONS]", " 2	10	0", "[RESERVOIRS]", " 1	200", "[PUMPS]", " 3	1	2	HEAD 1",
                                            "[CURVES]", " 1	0	300", " 1	500	250", " 1	1000	150",
                                            "[OPTIONS]", "Units	GPM", "[COORDINATES]", " 1	0	0", " 2	400	0", "[END]"})
        Dim messages As New List(Of String)
        Try
            Assert.True(RunTransferWindow("MNU_File_ImportEPA", file, messages), "the EPANET import window did not open")
            Dim pump As CJctCommon = JctObj.FirstOrDefault(Function(j) j IsNot Nothing AndAlso j.JctType = JunctionTypeEnum.PUMP)
            Assert.True(pump IsNot Nothing, "no pump was imported; messages: " & String.Join(vbLf, messages))
            Assert.Equal("gal/min|feet", pump.JPump.FlowUnits & "|" & pump.JPump.PressureUnits)
        Finally
            SolverTests.NewModel()
            If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
        End Try
    End Sub

    ' The EPANET export on a machine whose regional settings write decimals with a comma (German):
    ' the .inp file holds its decimals with a point, as EPANET reads them.
    <Fact>
    Public Sub ExportWritesDecimalsWithAPointUnderACommaLocale()
        TestProgram.SetUpProgram()
        SolverTests.NewModel()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.BRANCH, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.BRANCH, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        AddPipe(JctObj(1), JctObj(2))
        AutoConnectAll(False)
        Dim file As String = Path.Combine(Path.GetTempPath(), "EPANetComma" & Process.GetCurrentProcess().Id & ".inp")
        Dim messages As New List(Of String)
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            Assert.True(RunTransferWindow("MNU_File_ExportEPA", file, messages), "the EPANET export window did not open")
            Dim lines As String() = System.IO.File.ReadAllLines(file)
            Assert.Equal("0.001", lines.First(Function(l) l.StartsWith("Accuracy")).Split(ControlChars.Tab)(1).Trim())
            Assert.DoesNotContain(",", String.Join("|", Section(lines, "[PIPES]").Single()))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
            SolverTests.NewModel()
            If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
        End Try
    End Sub

End Class
