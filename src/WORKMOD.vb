' Holds workspace helpers for model checks and selections. It checks that each pipe and junction
' is defined, decides whether a junction may be morphed given which scenarios hold its data, and
' writes the current selection out as a text block. It also saves, restores and swaps the
' selection through three private lists that mirror SelectedObjs. It colors workspace pipes either
' by common-size group or by design requirement. Both coloring modes write WkspLinkPipeColor, so
' each one resets the other's mode variable, toolbar button and colors before applying its own.
' Option Compare Text makes the string = and <> comparisons in this file case-insensitive.
Option Compare Text
#Region "   IMPORTS"
Imports DevExpress.XtraBars
#End Region
Partial Module WORKMOD

#Region "   VARIABLES"
    ' bitmap used to drag
    Friend DragBitmap As Drawing.Bitmap
    ' top and left coordinates of last drop
    Friend DragBitMapTop As Integer
    Friend DragBitMapLeft As Integer
    ' set when Icon Form is set for transition
    Friend IconFormXpand As Boolean ' set when Icon Form is being Xpanded or Compressed
#End Region ' VARIABLES
#Region "   STRUCTURES"

#End Region ' STRUCTURES
#Region "   GETSET"

    Friend WorkspacePrePasteObject As WorkspacePrePaste
    Private dummyPref As COMPDATA.WorkspaceInfo

    Friend JunctionImages As New AFTJunctionImages
    Friend LastCopySelectionBounds As New RENVEVIABounds
    ' copy string AFTBounds
    Friend ClipStringBounds As New RENVEVIABounds
#End Region ' GETSET
#Region "   GLOBALS"
    Friend DisableMouseWheel As Boolean = False
    Friend globalToolTip As New AFTTooltipHTML1()
#End Region ' GLOBALS
#Region "   REFRESH"
    Friend LastJunctionIndex As Integer = 0
#End Region ' REFRESH()
#Region "   MOVES"
    Friend MoveCounter As Integer = 0

#End Region ' MOVES     

#Region "LINKDATA"
#End Region

#Region "STUBS"
    Private DoingProcessClipStr As Boolean = False
#End Region ' STUBS()

    ''' <summary>
    ''' Returns the rotation value it is given unchanged; SetRotation below does the same, so
    ''' neither converts between units or ranges.
    ''' </summary>
    Public Function GetRotation(ByVal rotation As Integer) As Integer
        Return rotation
    End Function

    Public Function SetRotation(ByVal rotation As Integer) As Integer
        Return rotation
    End Function

    ''' <summary>
    ''' Returns True only when at least one pipe or junction exists and every pipe's IsPipeDefined
    ''' and every junction's IsJctDefined(False) hold, so an empty model gives False. When
    ''' SetCheckList is True and the result differs from FORMMDI.ModelDefinedFlag read before the
    ''' loops, it pushes the new state through COMPDATA.SetModelDefinedStatus(0, ...).
    ''' </summary>
    Friend Function CheckAllDefined(Optional ByRef SetCheckList As Boolean = False) As Boolean
        Dim PipeIndex As Integer
        Dim JctIndex As Integer
        Dim AllDefinedFlag As Boolean
        Dim AllDefinedWasFlag As Boolean

        ' Remember the object-status toggle and force it unpressed so the checks below run with it
        ' off; the saved state is put back once both loops finish.
        Dim objectStatusVisible As Boolean = FORMMenus.tb_View_ShowObjectStatus.Pressed
        FORMMenus.tb_View_ShowObjectStatus.Pressed = False

        ' Initialize the Flag to a true state, if there any pipes and junctions present
        If (MaxPipeIndex + MaxJctIndex) > 0 Then
            AllDefinedFlag = True
        Else
            AllDefinedFlag = False
        End If

        ' Save the original Defined Flag
        AllDefinedWasFlag = FORMMDI.ModelDefinedFlag

        ' Check each pipe
        For PipeIndex = 1 To MaxPipeIndex
            ' The loop does not stop at the first undefined pipe, so each pipe's check is called.
            If Not PipeObj(PipeIndex).IsPipeDefined Then AllDefinedFlag = False
        Next PipeIndex

        ' Check each junction
        For JctIndex = 1 To MaxJctIndex
            If JctObj(JctIndex).IsJctDefined(False) = False Then AllDefinedFlag = False
        Next JctIndex

        FORMMenus.tb_View_ShowObjectStatus.Pressed = objectStatusVisible

        If SetCheckList Then
            ' Only a change against the flag captured before the loops triggers an update, so
            ' repeated calls with the same outcome never call SetModelDefinedStatus.
            If AllDefinedWasFlag <> AllDefinedFlag Then
                COMPDATA.SetModelDefinedStatus(0, AllDefinedFlag)
            End If
        End If
        Return AllDefinedFlag

    End Function

    ''' <summary>
    ''' Returns 1 when the junction's Number has no entry in any ancestor or descendant scenario.
    ''' Returns 2 when the entry is only in an ancestor, the current scenario has no descendant
    ''' scenarios, and the user answers Yes. Returns 0 otherwise, with a warning shown. Example:
    ''' ancestor data plus any descendant scenario, even one without this junction, gives 0 with the
    ''' child-scenarios message.
    ''' </summary>
    Friend Function CanJctBeMorphed(ByRef JctIndex As Integer) As Integer
        ' When EXE_Mode is set, runtime errors are skipped and execution resumes at the next
        ' statement, so a failed lookup leaves the flags as they were.
        If EXE_Mode Then On Error Resume Next
        Dim JMIN As Integer = JctObj(JctIndex).Number
        Dim AncestorFlag As Boolean = False
        Dim DescendentFlag As Boolean = False
        Dim DescendentScenarioFlag As Boolean = False
        Dim bDone As Integer = 0
        Dim ScenarioPtr As Integer = 1
        Dim ThisParent As String = COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).Parent
        Dim ThisScenario As String
        Dim Msg As String
        Dim ThisScenarioNumber As Integer
        Dim ScenarioIndex As Integer
        Dim TempIndex As Integer
        Dim TempScenario As CScenario

        ' Reads the first segment of the current scenario's Parent path, split on forward slashes;
        ' the loop below runs only while GetStringData leaves bDone at 0.
        GetStringData(ThisParent, ScenarioPtr, sepTypeEnum.septypeForwardSlash, ThisScenario, bDone, True)
        Dim NextScenario As String = ThisScenario

        ' Walks the ancestor chain from the root downward, growing NextScenario by one segment per
        ' pass joined with ScenarioPathSeparator; for Parent "Base/A" it builds "Base" and then
        ' "Base" & separator & "A". The walk stops at the first ancestor holding the junction or
        ' at a path GetScenarioIndex cannot resolve (0).
        While bDone = 0

            ThisScenarioNumber = COMPDATA.ScenarioMgr.GetScenarioIndex(NextScenario)
            If ThisScenarioNumber = 0 Then Exit While

            TempScenario = COMPDATA.ScenarioMgr.Scenario(ThisScenarioNumber)
            ScenarioIndex = TempScenario.FindObjIndexInScenarioList(1, JMIN, 0)
            If ScenarioIndex > -1 Then
                ' Object exists in a higher scenario
                AncestorFlag = True
                Exit While
            End If
            TempScenario = Nothing

            GetStringData(ThisParent, ScenarioPtr, sepTypeEnum.septypeForwardSlash, ThisScenario, bDone, True)
            NextScenario = NextScenario & COMPDATA.ScenarioMgr.ScenarioPathSeparator & ThisScenario
        End While

        ' See if this junction is present in any descendant scenario.
        With COMPDATA.ScenarioMgr
            ' Any descendant of the current path sets DescendentScenarioFlag even if it holds no
            ' data for this junction; that flag alone is enough to refuse a morph when an ancestor
            ' has data.
            For TempIndex = 1 To .NumScenarios
                If .IsScenarioADescendantOf(.Scenario(TempIndex).FullPath, .CurrentPathName) Then
                    DescendentScenarioFlag = True
                    With .Scenario(TempIndex)
                        ScenarioIndex = .FindObjIndexInScenarioList(1, JMIN, 0)
                    End With
                    If ScenarioIndex > -1 Then
                        ' This junction has data in a descendant scenario. Do not morph it.
                        DescendentFlag = True
                        Exit For
                    End If
                End If
            Next TempIndex
        End With

        Dim iRetval As Integer = 0
        If Not AncestorFlag And Not DescendentFlag Then
            iRetval = 1
        Else
            ' Reached when an ancestor or a descendant has data. The user is asked only when the
            ' data is in an ancestor and no descendant scenario exists at all, and No is the
            ' default button.
            If AncestorFlag And Not DescendentScenarioFlag Then
                iRetval = 2
                Dim sayNo As Text.StringBuilder
                sayNo = New Text.StringBuilder
                sayNo.AppendLine("This junction has data in an ancestor scenario. If you continue with the morphing this junction will be permanently disconnected from any ancestor.")
                sayNo.AppendLine()
                sayNo.AppendLine("Do you want to continue with the morph?")
                Dim reply As DialogResult = ShowMessage(sayNo, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Nothing, -1, Windows.Forms.MessageBoxDefaultButton.Button2, Nothing)
                If reply = Windows.Forms.DialogResult.No Then
                    iRetval = 0
                End If
            Else
                ' Descendant data, or ancestor data while descendant scenarios exist, cannot be
                ' overridden by the user; the return value stays 0.
                Msg = "This junction cannot be morphed because dependent child scenarios exist."
                ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, -1, Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
            End If
        End If

        Return iRetval

    End Function

    ''' <summary>
    ''' Writes the current selection as CRLF-separated text in a fixed order. A NumberOfJunctions
    ''' header comes first with one BuildData line per selected junction, then the same for pipes
    ''' and then annotations. Last come NumberOfRawDataSets and the raw data sets those junctions
    ''' reference. Str puts a leading space before non-negative counts, e.g. "NumberOfPipes= 2". On
    ''' return ErrorFlag is 0.
    ''' </summary>
    Friend Sub BuildClipString(ByRef ClipString As String, ByRef ErrorFlag As Integer)
        Dim DataBuffer As New Text.StringBuilder()
        Dim Index, PCTPtr, SubPtr, RWDIndex, EqIndex As Integer
        Dim sLinks As Text.StringBuilder

        sLinks = New Text.StringBuilder

        DataBuffer.Append("NumberOfJunctions=" & Str(SelectedObjs.NumSelectedJcts) & vbCrLf)
        For PCTPtr = 1 To SelectedObjs.NumSelectedJcts
            Index = SelectedObjs.GetSelectedJct(PCTPtr)
            DataBuffer.Append(JctObj(Index).BuildData(False, False) & vbCrLf)
        Next PCTPtr

        DataBuffer.Append("NumberOfPipes=" & Str(SelectedObjs.NumSelectedPipes) & vbCrLf)
        For PCTPtr = 1 To SelectedObjs.NumSelectedPipes
            Index = SelectedObjs.GetSelectedPipe(PCTPtr)
            DataBuffer.Append(PipeObj(Index).BuildData(False) & vbCrLf)
        Next PCTPtr

        DataBuffer.Append("NumberOfAnnotations=" & Str(SelectedObjs.NumSelectedAnnotations) & vbCrLf)
        For PCTPtr = 1 To SelectedObjs.NumSelectedAnnotations
            Index = SelectedObjs.GetSelectedAnnotation(PCTPtr)
            DataBuffer.Append(AnnotationMgr.Annotation(Index).BuildData() & vbCrLf)
        Next PCTPtr

        ' SubPtr counts the raw data sets actually appended: only file names that resolve to an
        ' index above 0 count, and a set referenced by two junctions or pump configs is appended
        ' twice.
        SubPtr = 0
        For PCTPtr = 1 To SelectedObjs.NumSelectedJcts
            Index = SelectedObjs.GetSelectedJct(PCTPtr)
            With JctObj(Index)
                ' Pumps carry one raw data file per configuration, so each of NumConfigs is
                ' checked; any other junction type uses its single RawDataFileName.
                If .JctType = JunctionTypes.Pump Then
                    With .JPump
                        For EqIndex = 1 To .NumConfigs
                            If EmptyString(.PumpConfig(EqIndex).RawDataFileName) = False Then
                                RWDIndex = RawDataManager.GetDataSetIndex(.PumpConfig(EqIndex).RawDataFileName)
                                If RWDIndex > 0 Then
                                    SubPtr += 1
                                    ' The first set is written without a leading CRLF so
                                    ' consecutive sets are separated by exactly one line break.
                                    If SubPtr = 1 Then
                                        sLinks.Append(RawDataManager.DataSet(RWDIndex).BuildDataSetData(True))
                                    Else
                                        sLinks.Append(vbCrLf & RawDataManager.DataSet(RWDIndex).BuildDataSetData(True))
                                    End If
                                End If
                            End If
                        Next EqIndex
                    End With
                Else
                    If EmptyString(.RawDataFileName) = False Then
                        RWDIndex = RawDataManager.GetDataSetIndex(JctObj(Index).RawDataFileName)
                        If RWDIndex > 0 Then
                            SubPtr += 1
                            If SubPtr = 1 Then
                                sLinks.Append(RawDataManager.DataSet(RWDIndex).BuildDataSetData(True))
                            Else
                                sLinks.Append(vbCrLf & RawDataManager.DataSet(RWDIndex).BuildDataSetData(True))
                            End If
                        End If
                    End If
                End If
            End With
        Next PCTPtr
        ' The count header is written even when it is 0, but the data block and its trailing CRLF
        ' are added only when at least one set was found.
        DataBuffer.Append("NumberOfRawDataSets=" & Str(SubPtr) & vbCrLf)
        If SubPtr > 0 Then
            DataBuffer.Append(sLinks.ToString & vbCrLf)
        End If

        ErrorFlag = 0
        ClipString = DataBuffer.ToString

    End Sub
    Friend Sub CheckSmallAnnotations(ByRef AnnotIndex As Integer)
        Dim pm As Single = MinPipeLength() * 2.0F

    End Sub

#Region "PRE-PASTE SELECTIONS"
    ''' <summary>
    ''' Saved pipe selection keyed by PipeObj index, with the pipe's Number at save time as the
    ''' value; SortedList keeps keys ascending and throws on a duplicate key in Add.
    ''' </summary>
    Private SavedSelectedPipes As New SortedList(Of Integer, Integer)
    Private SavedSelectedJcts As New SortedList(Of Integer, Integer)
    ''' <summary>
    ''' Annotations are saved by index alone, with no Number to compare against on restore.
    ''' </summary>
    Private SavedSelectedAnnotations As New List(Of Integer)

    Friend Sub ClearAllSavedSelectedItems()
        SavedSelectedPipes.Clear()
        SavedSelectedJcts.Clear()
        SavedSelectedAnnotations.Clear()
    End Sub

    ''' <summary>
    ''' True when any of the three saved lists holds an entry.
    ''' </summary>
    Friend Function IsThereSavedSelections() As Boolean
        Dim NumSaved As Integer = SavedSelectedPipes.Count + SavedSelectedJcts.Count + SavedSelectedAnnotations.Count
        If NumSaved > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Swaps the current selection with the saved one. Example: with A saved and B current, the
    ''' first call selects A and saves B, and the second call selects B and saves A.
    ''' </summary>
    Friend Sub ReloadPreviousSelection()
        RestoreSavedSelectedItems(True)
    End Sub

    ''' <summary>
    ''' Makes the saved lists the active selection in SelectedObjs and on the diagram, skipping
    ''' out-of-range indices. Afterwards it either empties the saved lists or, with SwapSettings,
    ''' refills them from the selection it replaced. With all saved lists empty it returns at once
    ''' and the current selection is kept.
    ''' </summary>
    Private Sub RestoreSavedSelectedItems(Optional ByRef SwapSettings As Boolean = False)
        Dim Index, PipeIndex, JunctionIndex, AnnotationIndex As Integer
        Dim TemporaryPipeSelections As New List(Of Integer)
        Dim TemporaryJunctionSelections As New List(Of Integer)
        Dim TemporaryAnnotationSelections As New List(Of Integer)
        If EXE_Mode Then On Error Resume Next

        If SavedSelectedPipes.Count + SavedSelectedJcts.Count + SavedSelectedAnnotations.Count = 0 Then Exit Sub

        ' Unselect all presently selected objects (pipes and junctions)
        For Index = 1 To SelectedObjs.NumSelectedPipes
            PipeObj(SelectedObjs.GetSelectedPipe(Index)).Selected = False
        Next Index
        For Index = 1 To SelectedObjs.NumSelectedJcts
            JctObj(SelectedObjs.GetSelectedJct(Index)).Selected = False
        Next Index
        For Index = 1 To SelectedObjs.NumSelectedAnnotations
            AnnotationMgr.Annotation(SelectedObjs.GetSelectedAnnotation(Index)).Selected = False
        Next Index

        ' Capture the outgoing selection before SelectedObjs is cleared; if nothing was selected
        ' the temporary lists stay empty and the saved lists end up cleared.
        If SwapSettings Then
            If SelectedObjs.AnySelected Then
                For Index = 1 To SelectedObjs.NumSelectedPipes
                    TemporaryPipeSelections.Add(SelectedObjs.GetSelectedPipe(Index))
                Next Index
                For Index = 1 To SelectedObjs.NumSelectedJcts
                    TemporaryJunctionSelections.Add(SelectedObjs.GetSelectedJct(Index))
                Next Index
                For Index = 1 To SelectedObjs.NumSelectedAnnotations
                    TemporaryAnnotationSelections.Add(SelectedObjs.GetSelectedAnnotation(Index))
                Next Index
            End If
        End If

        ' Select all valid saved SelectedPipes 
        SelectedObjs.ClearSelectedPipes()
        ' If the number does not match the saved number then reset number to current
        ' If number > 0 then add current pipe number to SelectedPipe
        For Index = 0 To SavedSelectedPipes.Count - 1
            ' Skips indices outside 1 to MaxPipeIndex, e.g. an index left over after pipes were
            ' removed.
            If SavedSelectedPipes.Keys(Index) > 0 And SavedSelectedPipes.Keys(Index) <= MaxPipeIndex Then
                ' If the pipe at this index now has a different Number, the entry is rewritten
                ' with the current Number. Re-adding the same key puts it back at the same sorted
                ' position, so Index still points at it and the pipe is still selected.
                If PipeObj(SavedSelectedPipes.Keys(Index)).Number <> SavedSelectedPipes.Values(Index) Then
                    PipeIndex = SavedSelectedPipes.Keys(Index)
                    SavedSelectedPipes.RemoveAt(Index)
                    SavedSelectedPipes.Add(PipeIndex, PipeObj(PipeIndex).Number)
                End If
                If SavedSelectedPipes.Keys(Index) > 0 Then
                    SelectedObjs.AddSelectedPipe(SavedSelectedPipes.Keys(Index))
                End If
            End If
        Next Index

        ' Select all valid saved SelectedJcts
        SelectedObjs.ClearSelectedJcts()
        For Index = 0 To SavedSelectedJcts.Count - 1
            ' Same range check and Number refresh as for pipes, bounded by MaxJctIndex.
            If SavedSelectedJcts.Keys(Index) > 0 And SavedSelectedJcts.Keys(Index) <= MaxJctIndex Then
                If JctObj(SavedSelectedJcts.Keys(Index)).Number <> SavedSelectedJcts.Values(Index) Then
                    JunctionIndex = SavedSelectedJcts.Keys(Index)
                    SavedSelectedJcts.RemoveAt(Index)
                    SavedSelectedJcts.Add(JunctionIndex, JctObj(JunctionIndex).Number)
                End If
                If SavedSelectedJcts.Keys(Index) > 0 Then
                    SelectedObjs.AddSelectedJct(SavedSelectedJcts.Keys(Index))
                End If
            End If
        Next Index

        ' Select all saved SelectedAnnotations
        SelectedObjs.ClearSelectedAnnotations()
        For Each AnnotationIndex In SavedSelectedAnnotations
            ' Annotations are only range-checked against NumAnnotations.
            If AnnotationIndex > 0 And AnnotationIndex <= AnnotationMgr.NumAnnotations Then
                SelectedObjs.AddSelectedAnnotation(AnnotationIndex)
            End If
        Next

        ' Clear Saved Selection
        SavedSelectedPipes.Clear()
        SavedSelectedJcts.Clear()
        SavedSelectedAnnotations.Clear()

        If SwapSettings Then
            If TemporaryPipeSelections.Count + TemporaryJunctionSelections.Count + TemporaryAnnotationSelections.Count > 0 Then
                For Each PipeIndex In TemporaryPipeSelections
                    SavedSelectedPipes.Add(PipeIndex, PipeObj(PipeIndex).Number)
                Next
                For Each JunctionIndex In TemporaryJunctionSelections
                    SavedSelectedJcts.Add(JunctionIndex, JctObj(JunctionIndex).Number)
                Next
                For Each AnnotationIndex In TemporaryAnnotationSelections
                    SavedSelectedAnnotations.Add(AnnotationIndex)
                Next
            Else
                SavedSelectedPipes.Clear()
                SavedSelectedJcts.Clear()
                SavedSelectedAnnotations.Clear()
            End If
        Else
            SavedSelectedPipes.Clear()
            SavedSelectedJcts.Clear()
            SavedSelectedAnnotations.Clear()
        End If

        ' Color everything red
        FORMWorkspace.DiagramWS.Selection.Clear()
        For Index = 1 To SelectedObjs.NumSelectedPipes()
            PipeObj(SelectedObjs.GetSelectedPipe(Index)).Selected = True
            FORMWorkspace.DiagramWS.Selection.Add(PipeObj(SelectedObjs.GetSelectedPipe(Index)).GoPipe)
        Next Index
        For Index = 1 To SelectedObjs.NumSelectedJcts()
            JctObj(SelectedObjs.GetSelectedJct(Index)).Selected = True
            FORMWorkspace.DiagramWS.Selection.Add(JctObj(SelectedObjs.GetSelectedJct(Index)).GoJunction.Image)
        Next Index
        With AnnotationMgr
            For Index = 1 To SelectedObjs.NumSelectedAnnotations()
                .Annotation(SelectedObjs.GetSelectedAnnotation(Index)).Selected = True
                FORMWorkspace.DiagramWS.Selection.Add(.Annotation(SelectedObjs.GetSelectedAnnotation(Index)).GoAnnotation)
            Next
        End With

        FORMWorkspace.UpdateSelectionCount(True, False)

    End Sub
    ''' <summary>
    ''' Copies the current selection into the saved lists, storing each pipe and junction with its
    ''' Number so a later restore can refresh the entry. Out-of-range indices are skipped. With
    ''' nothing selected it returns without touching the saved lists. Any exception ends the copy
    ''' and is swallowed, so a list may hold only part of the selection.
    ''' </summary>
    Private Sub SaveSelectedItems()

        Try
            If Not SelectedObjs.AnySelected Then Return

            SavedSelectedPipes.Clear()
            For Each PipeIndex As Integer In SelectedObjs.GetSelectedPipes
                If PipeIndex > 0 And PipeIndex <= MaxPipeIndex Then
                    SavedSelectedPipes.Add(PipeIndex, PipeObj(PipeIndex).Number)
                End If
            Next PipeIndex

            SavedSelectedJcts.Clear()
            For Each JunctionIndex As Integer In SelectedObjs.GetSelectedJcts
                If JunctionIndex > 0 And JunctionIndex <= MaxJctIndex Then
                    SavedSelectedJcts.Add(JunctionIndex, JctObj(JunctionIndex).Number)
                End If
            Next JunctionIndex

            SavedSelectedAnnotations.Clear()
            For Each AnnotationIndex As Integer In SelectedObjs.GetSelectedAnnotations
                If AnnotationIndex > 0 And AnnotationIndex <= AnnotationMgr.NumAnnotations Then
                    SavedSelectedAnnotations.Add(AnnotationIndex)
                End If
            Next AnnotationIndex

        Catch ex As Exception

        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Colors pipes by common-size group: ModeFlag 0 clears all, -1 gives each common-size group
    ''' that has pipes its own color, and any other value is used as a WkspGroups index whose pipes
    ''' turn gold. Design-requirement coloring and its button are switched off first, and the menus
    ''' are refreshed only when FromCommandLink is True.
    ''' </summary>
    Friend Sub ShowLinkPipesInColor(ByRef ModeFlag As Integer, Optional FromCommandLink As Boolean = False)
        Dim LinkPipeCount As Integer
        Dim PipeIndex As Integer
        Dim C As Color
        Dim ColorList As List(Of Color)
        Dim ColorIndex As Integer
        Dim TotalPipeCount As Integer
        Dim GroupIndex As Integer
        Dim GroupPipeIndex As Integer
        Dim J As Integer

        WorkspacePipeDRColorMode = 0
        previousDRColored = 0
        FORMMenus.tb_View_ColorDRs.Checked = False
        FORMMenus.tb_View_ColorDRs.Pressed = False

        If EXE_Mode Then On Error Resume Next
        ' Clear the pipe color links
        If ModeFlag = 0 Then
            WorkspacePipeLinkColorMode = 0
            For PipeIndex = 1 To MaxPipeIndex
                With PipeObj(PipeIndex)
                    .WkspLinkPipeColor = Color.Empty
                End With
            Next PipeIndex
            FORMWorkspace.LBL_ColoredPipes.Caption = ""
            FORMWorkspace.LBL_ColoredPipes.Links(0).Visible = False
        Else
            If ModeFlag = -1 Then
                WorkspacePipeLinkColorMode = -1
                TotalPipeCount = 0
                LinkPipeCount = 0
                For PipeIndex = 1 To MaxPipeIndex
                    With PipeObj(PipeIndex)
                        If .LinkData < 0 Then LinkPipeCount += 1
                    End With
                Next PipeIndex
                C = Color.Black
                ' ColorIndex advances only for common-size groups that have pipes. A pipe in more
                ' than one group keeps the last group's color and is counted once per group in
                ' TotalPipeCount.
                ColorList = GetNumberOfUniqueColors(COMPDATA.WkspGroups.NumGroups(CGroup.grouptypeEnum.grouptypeCommonSize), 120)
                ColorIndex = 0
                For GroupIndex = 1 To COMPDATA.WkspGroups.NumGroups
                    If COMPDATA.WkspGroups(GroupIndex).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                        If COMPDATA.WkspGroups(GroupIndex).NumPipes > 0 Then
                            C = CType(ColorList(ColorIndex), Color)
                            For GroupPipeIndex = 1 To COMPDATA.WkspGroups(GroupIndex).NumPipes
                                PipeObj(COMPDATA.WkspGroups(GroupIndex).PipeIndex(GroupPipeIndex)).WkspLinkPipeColor = C
                                TotalPipeCount += 1
                            Next GroupPipeIndex
                            ColorIndex = ColorIndex + 1
                        End If
                    End If
                Next GroupIndex

                FORMWorkspace.LBL_ColoredPipes.Caption = "Pipes Colored by Common Size Group: All (" & TotalPipeCount & " pipes)"
                FORMWorkspace.LBL_ColoredPipes.Links(0).Visible = True
            Else
                ' ModeFlag is stored as the active mode and used directly as the group index; the
                ' group's type is not checked on this path.
                WorkspacePipeLinkColorMode = ModeFlag
                With COMPDATA.WkspGroups(ModeFlag)
                    For J = 1 To .NumPipes
                        PipeObj(.PipeIndex(J)).WkspLinkPipeColor = Color.Gold
                    Next J
                End With
                FORMWorkspace.LBL_ColoredPipes.Caption = "Pipes Colored by Common Size Group: " & COMPDATA.WkspGroups(ModeFlag).GroupName & " (" & COMPDATA.WkspGroups(ModeFlag).NumPipes & " pipes)"
                FORMWorkspace.LBL_ColoredPipes.Visibility = BarItemVisibility.Always
                FORMWorkspace.LBL_ColoredPipes.Links(0).Visible = True

            End If
        End If
        ' Invalidate forces a repaint so the new WkspLinkPipeColor values show.
        FORMWorkspace.DiagramWS.Invalidate()

        If FromCommandLink Then
            PRIMARY.RefreshPipeColorsMenu()
            PRIMARY.RefreshDRColorsMenu()
        End If

    End Sub

    ''' <summary>
    ''' Colors lime green each pipe that has a constraint named like design-requirement set iDR.
    ''' When Clear is True it only removes that coloring and iDR is never read. Without Clear, an
    ''' iDR below 1 returns before anything changes. Group coloring is switched off first, and both
    ''' menus are refreshed only when FromCommand is True.
    ''' </summary>
    Friend Sub ShowPipeDesignReqsInColor(iDR As Integer, Optional Clear As Boolean = False, Optional FromCommand As Boolean = False)
        Dim PipeIndex As Integer
        Dim J As Integer
        Dim NumPipes As Integer
        Dim sDR As String

        If Not Clear Then
            If iDR < 1 Then
                Return
            End If
            sDR = Optimization.PipeConstraints.ConstraintSet(iDR).SetName
        End If

        WorkspacePipeLinkColorMode = 0
        previousGroupColored = 0
        FORMMenus.tb_Optimization_ColorLinks.Checked = False
        FORMMenus.tb_Optimization_ColorLinks.Pressed = False

        ' Clear the pipe color links
        For PipeIndex = 1 To MaxPipeIndex
            With PipeObj(PipeIndex)
                .WkspLinkPipeColor = Color.Empty
            End With
        Next PipeIndex

        If Clear Then
            WorkspacePipeDRColorMode = 0
            FORMWorkspace.LBL_ColoredPipes.Links(0).Visible = False
        Else
            WorkspacePipeDRColorMode = iDR
            NumPipes = 0
            If sDR <> "" Then
                If MaxPipeIndex > 0 Then
                    For PipeIndex = 1 To UBound(PipeObj)
                        For J = 1 To PipeObj(PipeIndex).NumConstraints
                            ' Option Compare Text makes this name match case-insensitive; NumPipes
                            ' counts each matching constraint, so a pipe listing the set twice
                            ' counts twice.
                            If PipeObj(PipeIndex).ConstraintName(J) = sDR Then
                                PipeObj(PipeIndex).WkspLinkPipeColor = Color.LimeGreen
                                NumPipes = NumPipes + 1
                            End If
                        Next
                    Next
                End If
            End If

            ' The background image is set, undisplaced and unstretched, only when a set is shown;
            ' the Clear path leaves it as it was.
            FORMWorkspace.BackgroundImageLayout = ImageLayout.None
            FORMWorkspace.BackgroundImage = My.Resources.Sizing_DesignRequirements_def

            FORMWorkspace.LBL_ColoredPipes.Caption = "Pipes Colored by Design Requirement: " & sDR & " (" & NumPipes & " pipes)"
            FORMWorkspace.LBL_ColoredPipes.Links(0).Visible = True
        End If
        FORMWorkspace.DiagramWS.Invalidate()

        If FromCommand Then
            PRIMARY.RefreshDRColorsMenu()
            PRIMARY.RefreshPipeColorsMenu()
        End If

    End Sub
    ''' <summary>
    ''' Always returns slurrymodeNone.
    ''' </summary>
    Friend Function SlurryMode() As slurrymodeEnum
        Dim slshm As slurrymodeEnum = slurrymodeEnum.slurrymodeNone
        SlurryMode = slshm
    End Function

    Friend Sub TestColors()
        Dim Hue, Saturation, Luminance As Single
        Dim J As Integer = 100
        Hue = 100
        Dim K As Integer
        Dim Brightness As Single = 100
        Saturation = 5000
        Luminance = 200
        K = -1
    End Sub
    ''' <summary>
    ''' Sets FORMVisual.Zoom from a percentage, e.g. NewSize 150 gives 1.5. Then, only if the report
    ''' has content, it hides labels through ChangeVisualReportLabelVisibility(False) and calls
    ''' PlaceVRLegendTextOnDiagram.
    ''' </summary>
    Friend Sub ZoomVisualReport(ByRef OldSize As Integer, ByRef NewSize As Integer)
        Dim dScale As Single

        With FORMVisual
            .Zoom = NewSize / 100.0
            dScale = CType(NewSize / OldSize, Single)
            If .ContentExists Then
                Call ChangeVisualReportLabelVisibility(False)
                Call PlaceVRLegendTextOnDiagram()
            End If
        End With

    End Sub


End Module
