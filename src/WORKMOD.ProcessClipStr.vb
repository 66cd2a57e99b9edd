' Resolves pipe tags to indices in the global pipe array and pastes serialized workspace content
' back into a diagram. Tag lookup asks the pipe tag register first and falls back to a linear scan
' of PipeObj. ProcessClipStr reads a CRLF-separated text block in a fixed section order:
' junctions, pipes, annotations, then optional raw data sets. It creates each object in the shared
' JctObj and PipeObj arrays or the annotation manager, shifts it by one offset computed up front,
' and selects it. Raw data names are remapped only on junctions created in the same call, and
' Option Compare Text makes the section header comparisons ignore case.
Option Compare Text

Partial Module WORKMOD

    Friend Function PipeIndexFromTag(ByVal PipeTag As Integer) As Integer
        ' In EXE mode runtime errors are skipped and execution resumes at the next statement
        ' instead of the error reaching the caller.
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim OriginalPipeIndex As Integer
        Dim UseNewTagLogic As Boolean = False

        If UseNewTagLogic Then
            i = 1
            If PipeTag = 0 Then
                'This occurs when passing in tag that represnets a junction that has no
                '   connected pipe object
                PipeIndexFromTag = 0
                Exit Function
            End If

            Do While i <= MaxPipeIndex
                If Math.Abs(PipeTag) = PipeObj(i).Number Then
                    PipeIndexFromTag = i
                    Exit Function
                End If
                i = i + 1
            Loop

            If i > MaxPipeIndex Then
                PipeIndexFromTag = 0
            End If

            Exit Function

        Else
            ' Tag 0 means no pipe and maps straight to 0; every other tag is matched by absolute
            ' value, so -7 and 7 find the same pipe.
            If PipeTag = 0 Then
                OriginalPipeIndex = 0
            Else
                'Find index
                OriginalPipeIndex = PipeTagRegister.GetObjIndexFromTag(System.Math.Abs(PipeTag))
                ' The register's answer is accepted only if it lies within 1..MaxPipeIndex and the
                ' pipe there carries the same number; otherwise it is treated as a miss.
                If OriginalPipeIndex > 0 Then
                    'Verify index is valid
                    If OriginalPipeIndex > MaxPipeIndex Then
                        OriginalPipeIndex = 0
                    Else
                        If PipeObj(OriginalPipeIndex).Number <> Math.Abs(PipeTag) Then
                            OriginalPipeIndex = 0
                        End If
                    End If
                End If
                ' On a miss, falls back to a scan from index 1 that stops at the first pipe with a
                ' matching number, e.g. numbers {3, 8, 8} and tag 8 give index 2.
                If (OriginalPipeIndex = 0) And (MaxPipeIndex > 0) Then
                    For i = 1 To MaxPipeIndex
                        If System.Math.Abs(PipeTag) = PipeObj(i).Number Then
                            OriginalPipeIndex = i
                            Exit For
                        End If
                    Next i

                    ' A scan hit means the register's map disagrees with PipeObj, so the map is
                    ' rebuilt and asked again; the register's second answer, not the scan's index,
                    ' becomes the result, and a mismatch there is logged and returned as 0.
                    If OriginalPipeIndex > 0 Then
                        'Must reset index map
                        PipeTagRegister.ResetTagIndexMap()
                        'Try again
                        OriginalPipeIndex = PipeTagRegister.GetObjIndexFromTag(System.Math.Abs(PipeTag))
                        If OriginalPipeIndex > 0 Then
                            'Verify index is valid
                            If PipeObj(OriginalPipeIndex).Number <> Math.Abs(PipeTag) Then
                                Call WriteLog()
                                OriginalPipeIndex = 0
                            End If
                        End If
                    End If
                End If

            End If

            ' 0 is the not-found result callers receive.
            PipeIndexFromTag = OriginalPipeIndex

        End If

    End Function

    Public Function PipeIndexFromTag_Backwards(ByVal PipeTag As Integer) As Integer
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer

        ' Scans from the highest index down without consulting the register, so with duplicate
        ' numbers {3, 8, 8} tag 8 gives 3 rather than the 2 the forward scan finds; 0 when nothing
        ' matches.
        i = MaxPipeIndex
        Do While i >= 1
            If Math.Abs(PipeTag) = PipeObj(i).Number Then
                PipeIndexFromTag_Backwards = i
                Exit Function
            End If
            i = i - 1
        Loop

        If i < 1 Then
            PipeIndexFromTag_Backwards = 0
        End If

    End Function

    ''' <summary>
    ''' Returns a fixed size through the ByRef arguments; the incoming values are ignored.
    ''' </summary>
    Friend Sub PipeWindowSize(ByRef PipeForm_Width As Single, ByRef PipeForm_Height As Single)
        PipeForm_Width = 799
        PipeForm_Height = 573
    End Sub

    ''' <summary>
    ''' Builds a paste offset on the main workspace diagram, starting one grid cell right and down
    ''' and growing each time a selected diagram image would land on an existing object at the
    ''' shifted point.
    ''' </summary>
    Public Function GetDelta() As PointF
        'Figure out offset 
        Dim Delta As Single
        Dim YDir As Boolean
        Dim XData As Single
        Dim YData As Single

        Delta = FORMWorkspace.DiagramWS.GridCellSize.Width
        YDir = False
        XData = Delta
        YData = Delta

        For Each G As Northwoods.Go.GoObject In FORMWorkspace.DiagramWS.Selection
            If TypeOf G Is AFTDiagramImage Then
                ' Hit test at the image centre plus the offset built so far; the offset
                ' accumulates over the whole selection and is never reset per image.
                If FORMWorkspace.DiagramWS.PickObjects(True, True, New PointF(G.Center.X + XData, G.Center.Y + YData), False, Nothing, 100).Count > 0 Then
                    ' The first collision adds a cell to Y and sets YDir; every later one adds to
                    ' X. With a 10-unit cell: (10,10), then (10,20), then (20,20), then (30,20).
                    If YDir Then
                        XData += Delta
                        YDir = True
                    Else
                        YData += Delta
                        YDir = True
                    End If
                End If
            End If
        Next

        Return New PointF(XData, YData)

    End Function

    ''' <summary>
    ''' ClipString is consumed in place: each step strips the line before it, so the caller's string
    ''' ends at the last line read. Every line, the last included, must end in vbCrLf, since IndexOf
    ''' returning -1 makes Substring throw. Sections are read in order and an early exit keeps
    ''' objects already created.
    ''' </summary>
    Friend Sub ProcessClipStr(ByRef ClipString As String, ByRef ErrorFlag As Integer, ByVal Diagram As AFTDiagram, ByVal offset As ProcessClipStrOffsetEnum, Optional ByVal FromUndoAction As Boolean = False, Optional ByVal OriginalActionSetType As UndoRedoMgr.ActionSetTypeEnum = UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcAdd)
        Dim NewJctIndex As Integer
        Dim PathIndex As Integer
        Dim JctIndex As Integer
        Dim RawDataSepType As Integer
        Dim AnnotationIndex As Integer
        ' Captured before any annotation is created so undo records can number the new ones from
        ' it.
        Dim MaxOldAnnotationIndex As Integer = COMPDATA.AnnotationMgr.NumAnnotations
        Dim TempStr As String
        Dim OrigMaxJctIndex As Integer
        Dim XOffset As Single
        Dim YOffset As Single
        Dim ErrMsg As String
        Dim Index As Integer
        Dim NumberJancts As Integer = 0
        Dim NumberPipes As Integer = 0
        Dim Annotation As CAnnotation
        Dim NewNumberOfAnnotations As Integer
        Dim AFTBounds_Total As RectangleF
        Dim NumberRawDataSets As Integer
        Dim RawDataIndex As Integer, ConfigIndex As Integer, ii As Integer
        Dim SelectedTotalBounds_Source As WORKMOD.RENVEVIABounds
        Dim FreeSpaceRect As RectangleF
        Dim Delta As PointF

        Dim DeltaData_RawDataCandidates() As String
        Dim DeltaData_RawDataCandidates_RowData() As String
        Dim DeltaData_RawDataCandidates_RowType() As String
        Dim DeltaData_RawDataCandidates_Selected() As Boolean

        ErrorFlag = 0
        ' Cleared first so that only the objects created here end up selected.
        Diagram.Selection.Clear()
        ' Remembered so the raw data remap later touches only junctions added by this call.
        OrigMaxJctIndex = MaxJctIndex
        AFTBounds_Total = Diagram.AFTBoundsAll

        'Calc offset
        SelectedTotalBounds_Source = Diagram.AFTBoundsSelectedAll
        'Get available space and calc offset
        FreeSpaceRect = Diagram.AFTGetAvailableRectangle(SelectedTotalBounds_Source, New PointF(SelectedTotalBounds_Source.Right, SelectedTotalBounds_Source.bottom))
        ' Offset that moves the source selection's top-left corner to the free rectangle the
        ' diagram reports beside it.
        XOffset = FreeSpaceRect.X - SelectedTotalBounds_Source.Left
        YOffset = FreeSpaceRect.Y - SelectedTotalBounds_Source.Top

        If offset = WORKMOD.ProcessClipStrOffsetEnum.AvailableSpace Then
            ' Any exception leaves the offsets as far as they had been snapped.
            Try
                'Snap to grid
                If XOffset Mod Diagram.GridCellSize.Width = 0 Then
                Else
                    ' Rounds up to the next whole cell when not already on one, e.g. cell 10 and
                    ' offset 23: 23 \ 10 = 2, then (2 + 1) * 10 = 30.
                    XOffset = ((XOffset \ Diagram.GridCellSize.Width) + 1) * Diagram.GridCellSize.Width
                End If
                If YOffset Mod Diagram.GridCellSize.Width = 0 Then
                Else
                    YOffset = ((YOffset \ Diagram.GridCellSize.Width) + 1) * Diagram.GridCellSize.Width
                End If

            Catch ex As Exception
                '*** Don't worry about errors
            End Try
        ElseIf offset = WORKMOD.ProcessClipStrOffsetEnum.MousePosition Then
            ' Places the selection's top-left at the grid-snapped point of the last mouse input.
            Dim LocPt As PointF = Diagram.SnapPoint(Diagram.LastInput.DocPoint, Nothing)
            XOffset = LocPt.X - SelectedTotalBounds_Source.Left
            YOffset = LocPt.Y - SelectedTotalBounds_Source.Top
        ElseIf offset = WORKMOD.ProcessClipStrOffsetEnum.PrePasteLocation Then
            ' Targets the recorded pre-paste position plus its stored delta.
            XOffset = WorkspacePrePasteObject.Left - SelectedTotalBounds_Source.Left + WorkspacePrePasteObject.DeltaX
            YOffset = WorkspacePrePasteObject.Top - SelectedTotalBounds_Source.Top + WorkspacePrePasteObject.DeltaY
        ElseIf offset = WORKMOD.ProcessClipStrOffsetEnum.GridSize Then
            ' Shifts by exactly one grid cell in each direction.
            XOffset = FORMWorkspace.DiagramWS.GridCellSize.Width
            YOffset = FORMWorkspace.DiagramWS.GridCellSize.Height
        Else
            'Don't offset
            XOffset = 0
            YOffset = 0
        End If

        'Number of Junctions
        '   Junctions must be added first since pipe processing looks up junction information 
        '   to figure out location
        If String.IsNullOrEmpty(ClipString) Then GoTo GetOut
        ' An empty string has already ended the paste before anything is created; otherwise this
        ' reads the junction header line.
        TempStr = ClipString.Substring(0, ClipString.IndexOf(vbCrLf))
        ' Header lines are name, one separator character, count; Substring(18) skips the
        ' 17-character name and its separator.
        If TempStr.Substring(0, 17) <> "NumberOfJunctions" Then
            GoTo GetOut
        Else
            TempStr = TempStr.Substring(18)
            NumberJancts = CInteger(TempStr, False)
            ' The limit is checked before any junction is made, so an oversized paste adds
            ' nothing.
            If NumberJancts + MaxJctIndex > MaxAllowedJcts Then
                'Too many junctions
                Cursor.Current = Cursors.Default
                ErrMsg = "This process cannot be performed because it will result in more " & _
                       "than the maximum junctions on the Workspace (Max = " & CommonStrings.ToSTR(MaxAllowedJcts) & ")."
                Call ShowMessage(ErrMsg, vbOKOnly, vbExclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                GoTo GetOut
            Else
                ' The flag is raised only around the junction loop.
                DoingProcessClipStr = True
                ' The loop bounds are evaluated once on entry, so raising MaxJctIndex inside does
                ' not change the count; with 10 existing and 3 pasted, Index runs 11..13 while
                ' MaxJctIndex goes 11, 12, 13.
                For Index = MaxJctIndex + 1 To MaxJctIndex + NumberJancts
                    MaxJctIndex = MaxJctIndex + 1
                    ' Drops the previously read line so the next record starts the string.
                    ClipString = ClipString.Substring(ClipString.IndexOf(vbCrLf) + 2)
                    TempStr = ClipString.Substring(0, ClipString.IndexOf(vbCrLf))

                    'check if we need to convert the junction type from another APP version
                    Dim arsplit() As String = TempStr.Split(",")
                    Dim inCurJctSubType As Integer = CInt(arsplit(0))
                    Dim inStartApp As Integer = CInt(arsplit(2))
                    Dim inStartAppSubVersion As Integer = CInt(arsplit(3))

                    ' A subtype foreign to this app is converted through a scratch object: it is
                    ' initialized as the mapped type, given the record (skipped for app 9 at
                    ' sub-version 4 or below), and re-serialized by BuildData, so TempStr then
                    ' holds a current-format record.
                    If Not IsJctTypeValidForApp(inCurJctSubType) Then
                        Dim inNewJctSubType As Integer = GetJctTypeFromOtherApp(inStartApp, inStartAppSubVersion, inCurJctSubType)

                        ' Slot 0 of JctObj serves as scratch; it is allocated if the array does
                        ' not exist yet and cleared again below.
                        If JctObj Is Nothing Then ReDim JctObj(0)

                        JctObj(0) = New CJctCommon()
                        With JctObj(0)

                            .ThisIsATempObj = True 'flag indicating that this is a temp object
                            .InitializeJctType(inNewJctSubType)

                            'default this to 0 so that it won't mess up the index at process clipboard
                            .SpecificJunctionType.ParentJctIndex = 0

                            'if the junction type is pump and sub version is invalid then just default it to pump 4.
                            'this will be lost anyway when reading on the TS App.
                            If (inStartApp = 9 And inStartAppSubVersion <= 4) Then
                                'skip calling parse data
                            Else
                                .ParseData(TempStr, False, inStartApp, inStartAppSubVersion, inCurJctSubType)
                            End If
                            TempStr = .BuildData(False, False)

                        End With
                        'need to make sure to clean up the temp for junction...
                        JctObj(0) = Nothing


                    End If
                    CreateJctObject(TempStr, MaxJctIndex, JctIndex, False, NewJctIndex)
                    ' The junction keeps its copied number where that is free (a cut, an undo), else it
                    ' takes the next free one; set while the junction is still empty, so it is registered.
                    arsplit = TempStr.Split(","c)
                    ' When the register rejects the copied number, field 1 is rewritten and the
                    ' record rejoined so the parse below does not bring the taken number back.
                    If Not JctTagRegister.IsTagOKToUse(CInt(arsplit(1))) Then arsplit(1) = CStr(FindAvailJctNum()) : TempStr = String.Join(",", arsplit)
                    JctObj(MaxJctIndex).Number = CInt(arsplit(1))
                    ' The record, converted or not, is parsed as current-format data.
                    JctObj(MaxJctIndex).ParseData(TempStr, False, appNumbers.appNumberCurrent, 0, -1)
                    ' Reactivates the number in the tag register for the current scenario and in
                    ' the workspace groups.
                    JctTagRegister.UnDeleteTag(JctObj(MaxJctIndex).Number, ScenarioMgr.CurrentPathName)
                    WkspGroups.UnDeleteObj(objtypesEnum.objtypeJct, JctObj(MaxJctIndex).Number)
                    ' Centre and label get the same offset so the label keeps its place relative
                    ' to the icon.
                    JctObj(MaxJctIndex).CenterX = JctObj(MaxJctIndex).CenterX + XOffset
                    JctObj(MaxJctIndex).CenterY = JctObj(MaxJctIndex).CenterY + YOffset
                    JctObj(MaxJctIndex).VRLabelX = JctObj(MaxJctIndex).VRLabelX + XOffset
                    JctObj(MaxJctIndex).VRLabelY = JctObj(MaxJctIndex).VRLabelY + YOffset
                    Call LoadAndSetupJctIcon(MaxJctIndex, Diagram, False, 0)

                    JctObj(MaxJctIndex).UpdateJctLabel(True)
                    Diagram.Selection.Add(JctObj(MaxJctIndex).GoJunction.Image)

                    ' Only when replaying an undo action are the new objects recorded, under the
                    ' caller's action set type.
                    If FromUndoAction Then
                        UndoRedoManager.AddAction_WorkspaceAdd(UndoRedoMgr.actionObjTypeEnum.actionObjTypeJct, JctObj(MaxJctIndex).Number, OriginalActionSetType)
                    End If

                Next Index
                DoingProcessClipStr = False
            End If
        End If

        'Number of pipes
        '   Pipes must be added after junctions since pipes use junction data to recalc location
        '   w/in diagram
        ClipString = ClipString.Substring(ClipString.IndexOf(vbCrLf) + 2)
        TempStr = ClipString.Substring(0, ClipString.IndexOf(vbCrLf))
        ' Same layout as the junction header: 13-character name, separator, count.
        If TempStr.Substring(0, 13) <> "NumberOfPipes" Then
            GoTo GetOut
        Else
            TempStr = TempStr.Substring(14)
            NumberPipes = CInteger(TempStr, False)
            If NumberPipes + MaxPipeIndex > MaxAllowedPipes Then
                'Too many pipes
                ErrMsg = "This process cannot be performed because it will result in more " & _
                       "than the maximum pipes on the Workspace (Max = " & CommonStrings.ToSTR(MaxAllowedPipes) & ")."
                Call ShowMessage(ErrMsg, vbOKOnly, vbExclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                ' A rejected pipe count stops here, but junctions already pasted stay.
                GoTo GetOut
            Else
                If NumberPipes > 0 Then
                    For Index = MaxPipeIndex + 1 To NumberPipes + MaxPipeIndex
                        MaxPipeIndex = MaxPipeIndex + 1
                        ClipString = ClipString.Substring(ClipString.IndexOf(vbCrLf) + 2)
                        TempStr = ClipString.Substring(0, ClipString.IndexOf(vbCrLf))
                        ' The array grows by one per pipe so its upper bound tracks MaxPipeIndex.
                        ReDim Preserve PipeObj(MaxPipeIndex)
                        PipeObj(MaxPipeIndex) = New CPipe()
                        With PipeObj(MaxPipeIndex)
                            .PipeIndex = MaxPipeIndex
                            .ScenarioName = ScenarioMgr.CurrentPathName
                            ' As for the junctions: the copied number where it is free, else the next free one.
                            Dim PipeFields() As String = TempStr.Split(","c)
                            ' Pipe records carry the number in field 0; a taken number is replaced
                            ' and the record rebuilt before parsing.
                            If Not PipeTagRegister.IsTagOKToUse(CInt(PipeFields(0))) Then PipeFields(0) = CStr(FindAvailPipeNum()) : TempStr = String.Join(",", PipeFields)
                            .Number = CInt(PipeFields(0))
                            .ParseData(TempStr, appNumbers.appNumberCurrent, 0)
                        End With
                        PipeTagRegister.UnDeleteTag(PipeObj(MaxPipeIndex).Number, ScenarioMgr.CurrentPathName)
                        WkspGroups.UnDeleteObj(objtypesEnum.objtypePipe, PipeObj(MaxPipeIndex).Number)
                        ' Back-reference from the diagram link to its pipe object.
                        PipeObj(MaxPipeIndex).GoPipe.AFTPipe = PipeObj(MaxPipeIndex)

                        'Offset new points
                        Dim NewPts(PipeObj(MaxPipeIndex).GoPipe.RealLink.PointsCount - 1) As PointF
                        For i As Integer = 0 To PipeObj(MaxPipeIndex).GoPipe.RealLink.PointsCount - 1
                            NewPts(i) = PipeObj(MaxPipeIndex).GoPipe.RealLink.GetPoint(i)
                            NewPts(i).X = NewPts(i).X + XOffset
                            NewPts(i).Y = NewPts(i).Y + YOffset
                        Next i
                        PipeObj(MaxPipeIndex).GoPipe.RealLink.SetPoints(NewPts)

                        ' Grid snapping happens after the shift and before the link joins the
                        ' document.
                        PipeObj(MaxPipeIndex).GoPipe.AFTSnapToGrid(FORMWorkspace.DiagramWS, UndoRedoMgr.ActionSetTypeEnum.actionSetUndefined)
                        Diagram.Document.Add(PipeObj(MaxPipeIndex).GoPipe)
                        Diagram.Document.LinksLayer.MoveBefore(Nothing, PipeObj(MaxPipeIndex).GoPipe)
                        PipeObj(MaxPipeIndex).UpdateLabel(True)
                        ' The label offset is applied after UpdateLabel has run.
                        PipeObj(MaxPipeIndex).VRLabelX = PipeObj(MaxPipeIndex).VRLabelX + XOffset
                        PipeObj(MaxPipeIndex).VRLabelY = PipeObj(MaxPipeIndex).VRLabelY + YOffset
                        Diagram.Selection.Add(PipeObj(MaxPipeIndex).GoPipe)

                        If FromUndoAction Then
                            UndoRedoManager.AddAction_WorkspaceAdd(UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe, PipeObj(MaxPipeIndex).Number, OriginalActionSetType)
                        End If

                    Next Index
                End If
            End If
        End If

        'Number of annotation
        ClipString = ClipString.Substring(ClipString.IndexOf(vbCrLf) + 2)
        TempStr = ClipString.Substring(0, ClipString.IndexOf(vbCrLf))
        ' Annotation header: 19-character name, separator, count.
        If TempStr.Substring(0, 19) <> "NumberOfAnnotations" Then
            GoTo GetOut
        Else
            TempStr = TempStr.Substring(20)
            NewNumberOfAnnotations = CInteger(TempStr, False)
            If NewNumberOfAnnotations > 0 Then
                For AnnotationIndex = 1 To NewNumberOfAnnotations
                    'Create annotation
                    Annotation = COMPDATA.AnnotationMgr.CreateNew(New RENVEVIADiagramAnnotation)
                    With Annotation
                        ClipString = ClipString.Substring(ClipString.IndexOf(vbCrLf) + 2)
                        TempStr = ClipString.Substring(0, ClipString.IndexOf(vbCrLf))
                        .ParseData(TempStr, appNumbers.appNumberCurrent, 0)
                        .Selected = True
                        ' The leader line is added to the document separately from the annotation
                        ' body, and both are selected.
                        Diagram.Document.Add(.GoAnnotation.Line)    'Add line
                        Diagram.Document.Add(.GoAnnotation)
                        Diagram.Selection.Add(.GoAnnotation)
                        Dim LinePt As PointF
                        ' Both ends of the leader line get the same shift as the annotation body.
                        LinePt = .GoAnnotation.Line.GetPoint(0)
                        .GoAnnotation.Line.SetPoint(0, New PointF(LinePt.X + XOffset, LinePt.Y + YOffset))
                        LinePt = .GoAnnotation.Line.GetPoint(1)
                        .GoAnnotation.Line.SetPoint(1, New PointF(LinePt.X + XOffset, LinePt.Y + YOffset))
                        .GoAnnotation.Left = .GoAnnotation.Left + XOffset
                        .GoAnnotation.Top = .GoAnnotation.Top + YOffset
                        Diagram.Selection.Add(.GoAnnotation)
                        Diagram.Selection.Add(.GoAnnotation.Line)
                        .ShowInAllScenarios = -1
                        .Selected = True

                        If FromUndoAction Then
                            ' Undo numbering assumes the new annotations follow those counted on
                            ' entry: with 5 existing and 2 pasted, they are recorded as 6 and 7.
                            UndoRedoManager.AddAction_WorkspaceAdd(UndoRedoMgr.actionObjTypeEnum.actionObjTypeAnnotation, MaxOldAnnotationIndex + AnnotationIndex, OriginalActionSetType)
                        End If

                    End With
                Next AnnotationIndex
            End If
        End If

        'Number of raw data sets
        ClipString = ClipString.Substring(ClipString.IndexOf(vbCrLf) + 2)
        ' The raw data section is optional; running out of text here ends the paste normally.
        If String.IsNullOrEmpty(ClipString) Then GoTo GetOut
        TempStr = ClipString.Substring(0, ClipString.IndexOf(vbCrLf))
        If TempStr.Substring(0, 19) <> "NumberOfRawDataSets" Then
            GoTo GetOut
        Else
            TempStr = TempStr.Substring(20)
            NumberRawDataSets = CInteger(TempStr, False)
            If NumberRawDataSets > 0 Then
                ' Arrays are sized count + 1 and used from index 1.
                ReDim DeltaData_RawDataCandidates(NumberRawDataSets)
                ReDim DeltaData_RawDataCandidates_RowData(NumberRawDataSets)
                ReDim DeltaData_RawDataCandidates_RowType(NumberRawDataSets)
                ReDim DeltaData_RawDataCandidates_Selected(NumberRawDataSets)
                For RawDataIndex = 1 To NumberRawDataSets
                    ClipString = ClipString.Substring(ClipString.IndexOf(vbCrLf) + 2)
                    TempStr = ClipString.Substring(0, ClipString.IndexOf(vbCrLf))
                    DeltaData_RawDataCandidates(RawDataIndex) = TempStr
                    ii = 1
                    ' ii starts at 1, the first character, for GetStringData's read of the
                    ' candidate line into its row data slot.
                    Call GetStringData(DeltaData_RawDataCandidates(RawDataIndex), ii, RawDataSepType, DeltaData_RawDataCandidates_RowData(RawDataIndex), NewJctIndex, True)
                    DeltaData_RawDataCandidates_Selected(RawDataIndex) = False
                Next RawDataIndex

                'Loop through each updated object looking for rawdata candidates that should be converted
                For ObjectIndex As Integer = OrigMaxJctIndex + 1 To MaxJctIndex
                    With JctObj(ObjectIndex)
                        ' Pumps keep a raw data name per configuration, other junctions a single
                        ' one; empty names are left alone.
                        If .JctType = CJctCommon.JunctionTypeEnum.JunctionTypePump Then
                            With .JPump
                                'For each config
                                For ConfigIndex = 1 To .NumConfigs
                                    If Not CommonStrings.EmptyString(.PumpConfig(ConfigIndex).RawDataFileName) Then
                                        Call ChangeRawDataOnMerge(objtypesEnum.objtypeJct, ObjectIndex, .PumpConfig(ConfigIndex).RawDataFileName, NumberRawDataSets, DeltaData_RawDataCandidates, DeltaData_RawDataCandidates_RowData, DeltaData_RawDataCandidates_RowType, DeltaData_RawDataCandidates_Selected, PathIndex)
                                        ' A positive PathIndex from ChangeRawDataOnMerge selects
                                        ' the replacement name; 0 sets "None".
                                        If PathIndex > 0 Then
                                            .PumpConfig(ConfigIndex).RawDataFileName = DeltaData_RawDataCandidates_RowType(PathIndex)
                                        Else
                                            .PumpConfig(ConfigIndex).RawDataFileName = "None"
                                        End If
                                    End If
                                Next ConfigIndex
                            End With
                        Else
                            If Not CommonStrings.EmptyString(.RawDataFileName) Then
                                'Apply logic
                                Call ChangeRawDataOnMerge(objtypesEnum.objtypeJct, ObjectIndex, .RawDataFileName, NumberRawDataSets, DeltaData_RawDataCandidates, DeltaData_RawDataCandidates_RowData, DeltaData_RawDataCandidates_RowType, DeltaData_RawDataCandidates_Selected, PathIndex)
                                ' Same rule as for pump configurations: a positive PathIndex picks
                                ' the name, 0 gives "None".
                                If PathIndex > 0 Then
                                    .RawDataFileName = DeltaData_RawDataCandidates_RowType(PathIndex)
                                Else
                                    .RawDataFileName = "None"
                                End If
                            End If
                        End If
                    End With
                Next ObjectIndex
            End If
        End If

        ' Refreshes the workspace selection arrays from the selection built above.
        Call FORMWorkspace.SelectionArraysUpdate(Diagram, 0)

        'Get delta
        Delta = New PointF(0, 0)
        If offset = WORKMOD.ProcessClipStrOffsetEnum.AvailableSpace Then
            Delta.X = AFTBounds_Total.Right + 32 + (Diagram.AFTBoundsSelectedAll.Right - Diagram.AFTBoundsSelectedAll.Left) / 2
            Delta.Y = (Diagram.AFTBoundsSelectedAll.bottom - Diagram.AFTBoundsSelectedAll.Top) / 2
            ' Only the available-space placement rescales the view to fit.
            Call Diagram.RescaleToFit()
        End If

' Every early exit lands here; nothing created before the exit is rolled back.
GetOut:

        Exit Sub


    End Sub
End Module
