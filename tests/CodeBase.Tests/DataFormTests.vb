Imports System.Drawing

' Editing a junction's data: the program, set up as its start sets it up behind its checks, gets
' junctions of several types placed as the workspace places them; each one's property window is
' opened as the workspace double-click opens it (OpenSpecWindow, read-only review in the Viewer),
' shows the junction's name, number and elevation, and is closed. A pipe's window, opened the same
' way, shows the pipe's name, number, length and connected junctions.
Public Class DataFormTests

    <Fact>
    Public Sub JunctionWindowsShowTheirJunction()
        TestProgram.SetUpProgram()

        ' Junctions dropped on the workspace as from the toolbox.
        Dim types As JunctionTypeEnum() = {JunctionTypeEnum.TANK, JunctionTypeEnum.BRANCH, JunctionTypeEnum.VALVE, JunctionTypeEnum.PUMP,
            JunctionTypeEnum.ORIFICE, JunctionTypeEnum.HEAT_EXCH, JunctionTypeEnum.SPRAY, JunctionTypeEnum.RELIEF_VALVE,
            JunctionTypeEnum.FLOW_KNOWN, JunctionTypeEnum.TEE_AND_WYE, JunctionTypeEnum.DEAD_END, JunctionTypeEnum.VENTURI, JunctionTypeEnum.GENCOMP,
            JunctionTypeEnum.CHECK_VALVE, JunctionTypeEnum.PRESSURE_KNOWN}
        For i = 0 To types.Length - 1
            FORMWorkspace.JunctionDragEnd(types(i), 100 + 150 * (i Mod 5), 100 + 150 * (i \ 5), WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        Next
        Dim FormNames As String() = {"TankForm", "BranchForm", "ValveForm", "PumpForm",
            "OrificeForm", "HexForm", "SprayForm", "ReliefValveForm",
            "FlowJctForm", "TeeWyeForm", "DeadendForm", "VenturiForm", "GeneralComponentForm",
            "CheckValveForm", "PressureJctForm"}
        Assert.Equal(types.Length, MaxJctIndex)
        Dim faults As New List(Of String)

        For j = 1 To MaxJctIndex
            JctObj(j).Name = "Jct Test " & j
            JctObj(j).ElevationUnits = "feet"
            JctObj(j).Elevation = 12.5 + j
            Dim texts As List(Of String) = OpenAndClose(j, 0)
            Dim expected As String = FormNames(Array.IndexOf(types, CType(JctObj(j).JctType, JunctionTypeEnum)))
            If texts.Count = 0 OrElse texts(0) <> expected OrElse Not texts.Contains(JctObj(j).Name) OrElse Not texts.Contains(CStr(JctObj(j).Number)) OrElse Not texts.Contains(CStr(12.5 + j)) Then
                faults.Add(expected & ": " & String.Join("|", texts))
            End If
        Next
        ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
        FORMMDI.MNU_FileNew()

        Assert.True(faults.Count = 0, String.Join(vbLf & vbLf, faults))
    End Sub

    <Fact>
    Public Sub PipeWindowShowsItsPipe()
        TestProgram.SetUpProgram()

        ' A tank and a branch, and a pipe drawn from one to the other as the workspace draws it; its
        ' window shows its name, number, length and connected junctions.
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.BRANCH, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        MaxPipeIndex = MaxPipeIndex + 1
        ReDim Preserve PipeObj(MaxPipeIndex)
        PipeObj(MaxPipeIndex) = New CPipe
        With PipeObj(MaxPipeIndex)
            .PipeIndex = MaxPipeIndex
            .ScenarioName = COMPDATA.ScenarioMgr.CurrentPathName
            .Number = FindAvailPipeNum(-1)
            .GoPipe.AFTPipe = PipeObj(MaxPipeIndex)
            FORMWorkspace.DiagramWS.Document.Add(.GoPipe)
            .GoPipe.RealLink.AddPoint(New PointF(JctObj(1).CenterX, JctObj(1).CenterY))
            .GoPipe.RealLink.AddPoint(New PointF(JctObj(2).CenterX, JctObj(2).CenterY))
            .Name = "Pipe Test"
            .AddLengthSegment(120, 0)
            .LengthUnits = "feet"
        End With
        AutoConnectAll(False)

        Dim texts As List(Of String) = OpenAndClose(0, MaxPipeIndex)
        ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
        FORMMDI.MNU_FileNew()
        ' Pipe 1 runs from junction 1 to junction 2.
        Dim expected As String() = {"PipeForm", "Pipe Test", "1", "120", "2"}
        Assert.True(expected.All(Function(t) texts.Contains(t)) AndAlso texts(0) = "PipeForm", String.Join("|", texts))
    End Sub

    ' A negative heat transfer area ratio typed in a pipe's window fails the window's check on OK.
    <Fact>
    Public Sub PipeWindowRefusesNegativeAreaRatio()
        TestProgram.SetUpProgram()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.BRANCH, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        SolverTests.AddPipe(JctObj(1), JctObj(2))
        AutoConnectAll(False)
        Dim result As Object = Nothing
        ' A second timer closes the message boxes, as a timer does not tick again inside its own tick.
        Dim boxes As New Timer()
        boxes.Interval = 300
        AddHandler boxes.Tick, Sub()
                                   Dim b As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.GetType().Name.Contains("MessageBox") OrElse (o.Modal AndAlso Not TypeOf o Is PipeForm))
                                   If b IsNot Nothing Then b.Close()
                               End Sub
        Dim timer As New Timer()
        timer.Interval = 500
        AddHandler timer.Tick, Sub()
                                   Dim f As PipeForm = Application.OpenForms.OfType(Of PipeForm)().FirstOrDefault()
                                   If f Is Nothing OrElse result IsNot Nothing Then Return
                                   f.TXT_HTAreaRatio.Text = "-1"
                                   boxes.Start()
                                   result = GetType(PipeForm).GetMethod("DataOnCloseOK", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
                                   f.DialogResult = DialogResult.Cancel
                               End Sub
        FORMWorkspace.WorkspacePipeIndex = MaxPipeIndex
        timer.Start()
        OpenSpecWindow(0.0!, 0.0!, specwinUsageEnum.specwinUsageDataReview)
        timer.Dispose()
        boxes.Dispose()
        ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
        FORMMDI.MNU_FileNew()

        Assert.Equal(0, CInt(result))
    End Sub

    <Fact>
    Public Sub CancelledJunctionWindowLeavesItsDesignAlerts()
        TestProgram.SetUpProgram()

        ' A dead end and a junction design alert; the alert is ticked in the dead end's window and
        ' the window is cancelled, so the junction keeps no alert.
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.DEAD_END, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        Dim DAIndex As Integer = COMPDATA.DesignAlertMgr.CreateNewDASet("Alert Test", COMPDATA.objtypesEnum.objtypeJct, CDesignAlertSet.actiontypeEnum.actiontypeAny_OR)
        Dim timer As New Timer()
        timer.Interval = 500
        AddHandler timer.Tick, Sub()
                                   Dim f As DeadendForm = Application.OpenForms.OfType(Of DeadendForm)().FirstOrDefault()
                                   If f Is Nothing OrElse f.LST_DesignAlerts.Items.Count = 0 Then Return
                                   timer.Stop()
                                   f.LST_DesignAlerts.SetItemChecked(0, True)
                                   GetType(DeadendForm).GetMethod("BTN_Cancel_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, New Object() {f.BTN_Cancel, EventArgs.Empty})
                               End Sub
        FORMWorkspace.WorkspaceJctIndex = 1
        timer.Start()
        OpenSpecWindow(0.0!, 0.0!, specwinUsageEnum.specwinUsageDataReview)
        timer.Dispose()
        Dim NumAlerts As Integer = JctObj(1).NumDesignAlerts
        COMPDATA.DesignAlertMgr.DeleteDesignAlert(DAIndex)
        ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
        FORMMDI.MNU_FileNew()

        Assert.Equal(0, NumAlerts)
    End Sub

    ' Opens the property window of junction JctIndex or pipe PipeIndex as the workspace
    ' double-click in the Viewer does, and returns the texts the window shows; the window is
    ' closed from a timer, as the user closes it.
    Private Shared Function OpenAndClose(ByVal JctIndex As Integer, ByVal PipeIndex As Integer) As List(Of String)
        Dim texts As New List(Of String)
        Dim shown As Form = Nothing
        Dim timer As New Timer()
        timer.Interval = 500
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal)
                                   If f Is Nothing Then Return
                                   ' A window is read and closed on the tick after it is seen, when its load is over.
                                   If shown IsNot f Then
                                       shown = f
                                       Return
                                   End If
                                   If texts.Count = 0 Then
                                       texts.Add(f.GetType().Name)
                                       AddTexts(f, texts)
                                   End If
                                   f.DialogResult = DialogResult.Cancel
                               End Sub
        FORMWorkspace.WorkspaceJctIndex = JctIndex
        FORMWorkspace.WorkspacePipeIndex = PipeIndex
        timer.Start()
        Try
            OpenSpecWindow(0.0!, 0.0!, specwinUsageEnum.specwinUsageDataReview)
        Catch ex As Exception
            texts.Add(ex.ToString())
        End Try
        timer.Stop()
        timer.Dispose()
        Return texts
    End Function

    Private Shared Sub AddTexts(ByVal c As Control, ByVal texts As List(Of String))
        texts.Add(c.Text.Trim())
        For Each child As Control In c.Controls
            AddTexts(child, texts)
        Next
    End Sub

End Class
