' Keeps the model's global pipe and junction arrays consistent as objects are deleted, duplicated
' or reset, and builds fit-to-window zoom levels, comma-separated info strings, HTML tooltips and
' DataSets from those objects. Pipes and junctions live in 1-based slots of PipeObj and JctObj up
' to MaxPipeIndex and MaxJctIndex, and tag registers map each object's number to its slot.
' Deleting a pipe moves the last pipe into the freed slot, so every slot reference held by
' junctions and the tag register must be rewritten afterwards. Compose and Decompose routines pair
' up, and the decoders read fields in the order the composers write them.
Option Compare Text

Partial Module WORKMOD

    ''' <summary>
    ''' Deletes pipe slot p and compacts the array by moving the last pipe into it.
    ''' NeedToResetConditions is an Integer flag that is Or-combined, so any nonzero result from
    ''' SetConnectedJcts or RemovePipe stays set.
    ''' </summary>
    Friend Sub SwitchAndDelPipe(ByRef p As Integer, ByRef NeedToResetConditions As Integer, Optional ByVal RemoveGoPipe As Boolean = True)
        Dim x As CPipe
        x = PipeObj(p)
        Try
            ' Removes the pipe's diagram shape only when it exists and still belongs to a
            ' document; any error from the removal is swallowed so the model-side delete always
            ' goes ahead.
            If PipeObj(p).GoPipe Is Nothing Then
            ElseIf PipeObj(p).GoPipe.Document Is Nothing Then
            Else
                If RemoveGoPipe Then
                    PipeObj(p).GoPipe.Document.Remove(PipeObj(p).GoPipe)
                End If
            End If
        Catch ex As Exception
        End Try

        Dim Jct As Integer, Pipe As Integer
        Dim n As Integer, m As Integer
        FORMWorkspace.WorkspacePipeIndex = p
        NeedToResetConditions = x.SetConnectedJcts
        If x.UpstreamJctIndex > 0 Then
            ' The upstream end is detached with the negated pipe number and the downstream end
            ' with the positive one, so the sign tells the junction which end of the pipe is being
            ' removed.
            n = JctObj(x.UpstreamJctIndex).RemovePipe(-x.Number)
            NeedToResetConditions = NeedToResetConditions Or n
        End If
        If x.DownstreamJctIndex > 0 Then
            n = JctObj(x.DownstreamJctIndex).RemovePipe(x.Number)
            NeedToResetConditions = NeedToResetConditions Or n
        End If
        If x.SpecialCondition > 0 Then

            ' True converts to -1 in an Integer, which sets every bit of the flag.
            NeedToResetConditions = True
        End If
        x = Nothing

        SwitchAndDeleteLabel(-p)

        ' Groups, tags and scenario entries are cleared while slot p still holds the deleted pipe;
        ' after the swap below, PipeObj(p).Number would be the moved pipe's number.
        WkspGroups.UpdateGroupsOnPipeJctDelete(objtypesEnum.objtypePipe, PipeObj(p).Number, p)
        PipeTagRegister.DeleteTag(PipeObj(p).Number, ScenarioMgr.CurrentPathName)
        ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).RemoveScenarioJctPipe(2, PipeObj(p).Number)
        ScenarioMgr.RemoveChildrenTags(2, ScenarioMgr.CurrentPathName, PipeObj(p).Number)

        ' Swap-remove, for example with MaxPipeIndex 5 and p 2: the pipe in slot 5 moves to slot
        ' 2, slot 5 is cleared and the array shrinks to 5 elements (0 to 4). When p is the last
        ' slot, the pipe just overwrites itself and is dropped.
        PipeObj(p) = PipeObj(MaxPipeIndex)
        PipeObj(p).PipeIndex = p
        PipeObj(MaxPipeIndex) = Nothing
        MaxPipeIndex = MaxPipeIndex - 1
        ReDim Preserve PipeObj(MaxPipeIndex)
        ' Re-registers the moved pipe's number against its new slot; when p was the last slot, p
        ' now exceeds MaxPipeIndex and nothing moved.
        If MaxPipeIndex > 0 And p <= MaxPipeIndex Then
            PipeTagRegister.UpdateTagIndexMap(PipeObj(p).Number, p)

        End If
        ' Junctions at both ends of the moved pipe still store its old slot; each is found by tag
        ' and its entry for this pipe number is pointed at slot p. Each pass of the loop looks up
        ' both end junctions, the second pass with the ends swapped.
        If p <= MaxPipeIndex Then
            x = PipeObj(p)
            For End1 As Integer = 1 To 2
                Dim End1TagNum As Integer
                Dim OtherEndTagNum As Integer
                End1TagNum = x.UpstreamJctLabel
                OtherEndTagNum = x.DownstreamJctLabel
                If End1 = 2 Then
                    Dim temp2 As Integer = End1TagNum
                    End1TagNum = OtherEndTagNum
                    OtherEndTagNum = temp2
                End If

                Jct = JctIndexFromTag(End1TagNum)

                If Jct > 0 Then
                    ' PipeConnectedAt returns 0 when the junction has no connection for this pipe
                    ' number, and then the junction is left alone.
                    Pipe = JctObj(Jct).PipeConnectedAt(x.Number)

                    If Pipe > 0 Then
                        JctObj(Jct).PipeIndex(Pipe) = p
                    End If

                End If

                Jct = JctIndexFromTag(OtherEndTagNum)

                If Jct > 0 Then
                    Pipe = JctObj(Jct).PipeConnectedAt(x.Number)

                    If Pipe > 0 Then
                        JctObj(Jct).PipeIndex(Pipe) = p
                    End If

                End If


            Next

            x = Nothing
        End If

    End Sub

    Private Function TopWorkWindowHeight() As Single
        Dim ControlTypeHeight As Integer
        Dim IMGControlTypeTop As Integer
        TopWorkWindowHeight = IMGControlTypeTop + ControlTypeHeight
    End Function

    Private Sub UnloadWrkspc()
        MaxImageIndex = 0
        MaxWSLabelIndex = 0
    End Sub

    ''' <summary>
    ''' Refreshes every pipe label; unselected pipes also get their views invalidated and colour
    ''' reset, while selected pipes are skipped so their highlight stays.
    ''' </summary>
    Private Sub UpdateAllPipeLabels()
        'update pipe labels
        Dim i As Integer
        For i = 1 To MaxPipeIndex
            PipeObj(i).UpdateLabel(True)
            If PipeObj(i).Selected = True Then
            Else
                PipeObj(i).GoPipe.InvalidateViewsResetColor()
            End If
        Next i
    End Sub

    Friend Sub ChangeWorkspaceCenter(Optional ByRef TypeFlag As ObjSelectEnum = ObjSelectEnum.ObjSelectWorkspaceSelected)

        ' Only the workspace-selected flag recentres, on the selection at the current zoom.
        If TypeFlag = ObjSelectEnum.ObjSelectWorkspaceSelected Then
            ' Passes the upper-left centring mode with the origin point (0,0).
            FORMWorkspace.DiagramWS.AFTSetCenter(AFTDiagram.AFTSetCenterEnum.CenterUpperLeft, New Point(0, 0))
        End If

    End Sub

    'need to use this instead as would need to pass parameter from within the class
    Friend Function ZoomFitToWorkspace() As Integer

        ' 100 is returned when the model has no pipes, junctions or annotations.
        ZoomFitToWorkspace = 100


        ' The local Max*Index variables declared below shadow the module-level counts, so this
        ' test names GlobalMod explicitly.
        If GlobalMod.MaxPipeIndex + GlobalMod.MaxJctIndex + AnnotationMgr.NumAnnotations = 0 Then
            Exit Function
        End If

        Dim PipeArray(1) As Integer
        Dim JctArray(1) As Integer
        Dim AnnotArray(1) As Integer

        Dim MaxAnnotIndex As Integer
        Dim MaxJctIndex As Integer
        Dim MaxPipeIndex As Integer

        ' Collects only the objects visible in the workspace; the counts come back in the local
        ' Max*Index variables.
        FillPipeArray(ObjSelectEnum.ObjSelectWorkspaceVisible, PipeArray, MaxPipeIndex, False, -1)
        FillJctArray(ObjSelectEnum.ObjSelectWorkspaceVisible, JctArray, MaxJctIndex, False, -1, 0)
        FillAnnotArray(ObjSelectEnum.ObjSelectWorkspaceVisible, AnnotArray, MaxAnnotIndex)

        Dim MaxX As Single
        Dim MaxY As Single
        Dim MinX As Single
        Dim MinY As Single

        Dim MapSW_Height As Single = FORMWorkspace.Height
        Dim MapSW_Width As Single = FORMWorkspace.Width

        Dim NewZoomX As Single
        Dim NewZoomY As Single
        ' Each axis ratio is window size over drawing extent, and the smaller ratio wins so both
        ' axes fit. Example: width 1000 over extent 500 gives 2, height 600 over extent 400 gives
        ' 1.5; 100 * 1.5 * 0.95 is about 142.5 and is stored as the Integer 142.
        If MaxX <> MinX Then NewZoomX = MapSW_Width / (MaxX - MinX)
        If MaxY <> MinY Then NewZoomY = MapSW_Height / (MaxY - MinY)
        Dim NewZoom As Integer
        If NewZoomX < NewZoomY Then
            NewZoom = 100 * NewZoomX * 0.95
        Else
            NewZoom = 100 * NewZoomY * 0.95
        End If
        ' Clamps the zoom percentage to the range 2 to 200.
        If NewZoom > 200 Then NewZoom = 200
        If NewZoom < 2 Then NewZoom = 2

        Return NewZoom
    End Function

    'need to use this instead as would need to pass parameter from within the class
    Friend Function ZoomFitToVR() As Integer


        ' Same fit calculation as ZoomFitToWorkspace, but it uses objects visible in the visual
        ' report and the size of FORMVisual.
        ZoomFitToVR = 100


        If GlobalMod.MaxPipeIndex + GlobalMod.MaxJctIndex + AnnotationMgr.NumAnnotations = 0 Then
            Exit Function
        End If

        Dim PipeArray(1) As Integer
        Dim JctArray(1) As Integer
        Dim AnnotArray(1) As Integer

        Dim MaxAnnotIndex As Integer
        Dim MaxJctIndex As Integer
        Dim MaxPipeIndex As Integer

        FillPipeArray(ObjSelectEnum.ObjSelectVisualReportVisible, PipeArray, MaxPipeIndex, False, -1)
        FillJctArray(ObjSelectEnum.ObjSelectVisualReportVisible, JctArray, MaxJctIndex, False, -1, 0)
        FillAnnotArray(ObjSelectEnum.ObjSelectVisualReportVisible, AnnotArray, MaxAnnotIndex)

        Dim MaxX As Single
        Dim MaxY As Single
        Dim MinX As Single
        Dim MinY As Single

        Dim MapSW_Height As Single = FORMVisual.Height
        Dim MapSW_Width As Single = FORMVisual.Width

        Dim NewZoomX As Single
        Dim NewZoomY As Single
        If MaxX <> MinX Then NewZoomX = MapSW_Width / (MaxX - MinX)
        If MaxY <> MinY Then NewZoomY = MapSW_Height / (MaxY - MinY)
        Dim NewZoom As Integer
        If NewZoomX < NewZoomY Then
            NewZoom = 100 * NewZoomX * 0.95
        Else
            NewZoom = 100 * NewZoomY * 0.95
        End If
        If NewZoom > 200 Then NewZoom = 200
        If NewZoom < 2 Then NewZoom = 2

        Return NewZoom
    End Function

    ''' <summary>
    ''' Wipes initial guesses from the model. Flows, pressures and temperatures go to 0 with units
    ''' "None", and each object's solver special condition is copied back from its own special
    ''' condition.
    ''' </summary>
    Friend Sub ClearInitial()
        Cursor.Current = Cursors.WaitCursor
        Dim i As Integer
        Dim JctIndex As Integer
        Dim ResetValves As Integer = 0
        For i = 1 To MaxPipeIndex
            With PipeObj(i)
                .InitialFlow = 0
                .InitialFlowUnits = "None"
                .SpecialConditionSolver = .SpecialCondition
            End With

        Next i

        For JctIndex = 1 To MaxJctIndex
            With JctObj(JctIndex)
                .InitialPressure = 0
                .InitialPressureUnits = "None"
                .InitialTemperature = 0
                .InitialTemperatureUnits = "None"

                ' Resets the starting state: control and check valves go closed, relief valves go
                ' open and pumps go off. Each one is marked as having no initial flow.
                If .JctType = JuncTypeEnum.AS_VALVE Then
                    .JControlValve.ValveState = AFTJldTyp.Closed
                    .ModelStatus = ModelStatusMsgs.NoInitialFlow
                    ' ResetValves is an Integer, so True stores -1 and the test below treats any
                    ' nonzero value as set.
                    ResetValves = True
                ElseIf .JctType = JuncTypeEnum.CK_VALVE Then
                    .JCheckValve.ValveState = AFTJldTyp.Closed
                    .ModelStatus = ModelStatusMsgs.NoInitialFlow
                    ResetValves = True
                ElseIf .JctType = JuncTypeEnum.RELIEF_VALVE Then
                    .JReliefValve.ValveState = AFTJldTyp.Open
                    .ModelStatus = ModelStatusMsgs.NoInitialFlow
                    ResetValves = True
                ElseIf .JctType = JuncTypeEnum.PUMP Then
                    .JPump.PumpState = AFTPumpTyp.IsOff
                    .ModelStatus = ModelStatusMsgs.NoInitialFlow
                    ResetValves = True
                End If
                .SpecialConditionSolver = .SpecialCondition
            End With
        Next JctIndex
        ' The model status is refreshed only when at least one valve or pump was reset.
        If ResetValves Then SolveMod.SetModelStatus(False, False, True)
        Cursor.Current = Cursors.Default
    End Sub

    Friend Function CMDialogErrorCheck(ByRef Err_Code As Integer) As String
        ' Whatever code is passed in, the result is "Unknown error (code)." with the code
        ' converted by ToSTR.
        CMDialogErrorCheck = "Unknown error (" & ToSTR(Err_Code) & ")."
    End Function

    ''' <summary>
    ''' Writes eight comma-separated fields in order: slot index, number, centre X, centre Y,
    ''' junction type, locked, elevation and elevation units. DecomposeJctInfoString reads back only
    ''' the first five.
    ''' </summary>
    Friend Function ComposeJctInfoString(ByRef jct As Integer) As String
        ' In EXE_Mode a failing field is skipped by Resume Next, and the string is built from the
        ' fields that succeed.
        If EXE_Mode Then : On Error Resume Next
        End If
        ComposeJctInfoString = ToSTR(jct)
        With JctObj(jct)
            ComposeJctInfoString = ComposeJctInfoString & "," & ToSTR(.Number)
            ComposeJctInfoString = ComposeJctInfoString & "," & ToSTR(.CenterX)
            ComposeJctInfoString = ComposeJctInfoString & "," & ToSTR(.CenterY)
            ComposeJctInfoString = ComposeJctInfoString & "," & ToSTR(.JctType)
            ComposeJctInfoString = ComposeJctInfoString & "," & ToSTR(.Locked)
            ComposeJctInfoString = ComposeJctInfoString & "," & ToSTR(.Elevation)
            ComposeJctInfoString = ComposeJctInfoString & "," & .ElevationUnits
        End With
    End Function

    ''' <summary>
    ''' Writes the slot index, number and vertex count, then an X,Y pair for each vertex; a pipe
    ''' with 2 vertices gives 7 fields.
    ''' </summary>
    Friend Function ComposePipeInfoString(ByRef Pipe As Integer) As String
        If EXE_Mode Then : On Error Resume Next
        End If
        With PipeObj(Pipe)
            ' Str puts a leading space before a non-negative number, so the first field starts
            ' with a space, e.g. " 4".
            ComposePipeInfoString = Str(Pipe)
            ComposePipeInfoString = ComposePipeInfoString & "," & ToSTR(.Number)


            ComposePipeInfoString = ComposePipeInfoString & "," & ToSTR(.NumVerticies)

            Dim i As Integer
            For i = 1 To .NumVerticies
                ComposePipeInfoString = ComposePipeInfoString & "," & ToSTR(.Xwksp(i))
                ComposePipeInfoString = ComposePipeInfoString & "," & ToSTR(.Ywksp(i))
            Next i
        End With
    End Function

    ''' <summary>
    ''' Relinks objects created by a duplicate. New junctions occupy slots OldNumJcts+1 to
    ''' MaxJctIndex and new pipes occupy OldNumPipes+1 to MaxPipeIndex. OldJunctionNumber and
    ''' OldPipeNumber hold, for each new slot, the number of the object it was copied from.
    ''' </summary>
    Private Sub ConnectObjAfterDup(ByRef OldJunctionNumber() As Integer, ByVal OldNumJcts As Integer, ByRef OldPipeNumber() As Integer, ByVal OldNumPipes As Integer)
        Dim j As Integer, i As Integer, myjct As Integer
        Dim temppipe As Integer
        Dim tempnum As Integer
        Dim tempPipeTag(3) As Integer
        Dim myPipe As Integer
        If EXE_Mode Then : On Error Resume Next
        End If
        JctTagRegister.ResetTagIndexMap()  'so all jct, pipes registered in collection class get looked up
        PipeTagRegister.ResetTagIndexMap()

        ' For branch junctions, each of the three connections is taken from the source junction
        ' when it still exists, otherwise from the copy. The connection is then swapped for the
        ' duplicate pipe's number when that pipe was copied too.
        For i = OldNumJcts + 1 To MaxJctIndex
            'fix tags to make any references to other pipes dups mine (if dup), if jcts dup'ed with this pipe
            If JctObj(i).JctType = JuncTypeEnum.AS_BRANCH Or JctObj(i).JctType = JuncTypeEnum.CS_BRANCH Then
                For myJct = 1 To 3
                    ' myPipe holds a junction slot here, namely the slot of the source junction
                    ' found by its number.
                    myPipe = JctIndexFromTag(OldJunctionNumber(i))
                    If myPipe > 0 Then
                        tempPipeTag(myJct) = JctObj(myPipe).PipeNumber(myJct)
                    Else
                        tempPipeTag(myJct) = JctObj(i).PipeNumber(myJct)
                    End If

                    For j = OldNumPipes + 1 To MaxPipeIndex
                        If Math.Abs(tempPipeTag(myJct)) = Math.Abs(OldPipeNumber(j)) Then 'The pipe was duped.
                            ' Keeps the connection's sign and swaps only the pipe number; for
                            ' example -7, where pipe 7 was duplicated as new pipe 15, becomes -15.
                            tempPipeTag(myJct) = PipeObj(j).Number * Math.Sign(tempPipeTag(myJct))
                            Exit For
                        End If
                    Next
                Next myJct

                tempnum = JctObj(i).SetConnectedPipes
                ' ReorderPipes gets the three rebuilt connections in tempPipeTag(1) to (3); slot 0
                ' of that array is not used.
                If JctObj(i).ReorderPipes(3, tempPipeTag) = True Then

                End If
            ElseIf JctObj(i).SpecificJunctionType.JctHasPipeValues Then
                myPipe = JctIndexFromTag(OldJunctionNumber(i))
                ' When the source junction no longer exists, scratch slot 0 is rebuilt as a copy
                ' of this junction before its pipe-dependent values are reset.
                If myPipe = 0 Then
                    'means dup did not also dup the pipe this came off of
                    DestroyJctObject(0, False, 0)
                    CreateJctObject("", 0, JctObj(i).JctType, False, 0)
                    JctObj(0).CopyMeFrom(JctObj(i), 1)
                End If
                JctObj(i).ResetJctTypePipeValues(myPipe, OldNumPipes, OldPipeNumber)

            Else
                tempnum = JctObj(i).SetConnectedPipes
            End If
        Next i

        ' Pipes are relinked last, after every new junction has its connections in place.
        For i = OldNumPipes + 1 To MaxPipeIndex
            PipeObj(i).SetConnectedJcts()
        Next i
    End Sub

    ''' <summary>
    ''' Reads index, number, left, top and type from the front of a junction info string. OneLine is
    ''' passed ByRef and is consumed as fields are cut off. An empty line returns with all outputs
    ''' unchanged.
    ''' </summary>
    Private Sub DecomposeJctInfoString(ByRef OneLine As String, ByRef jct As Integer, ByRef JctNumber_Caption As Integer, ByRef IMG_Junction_Left As Single, ByRef IMG_Junction_Top As Single, ByRef ReadJctType As Integer)
        If EXE_Mode Then : On Error Resume Next
        End If
        If String.IsNullOrEmpty(OneLine) Then Exit Sub
        ' A line with no further comma makes IndexOf return -1 and Substring throw; in EXE_Mode,
        ' Resume Next skips that statement.
        jct = Val(OneLine.Substring(0, OneLine.IndexOf(",")))
        OneLine = OneLine.Substring(OneLine.IndexOf(",") + 1)
        JctNumber_Caption = Val(OneLine.Substring(0, OneLine.IndexOf(",")))
        OneLine = OneLine.Substring(OneLine.IndexOf(",") + 1)
        IMG_Junction_Left = Val(OneLine.Substring(0, OneLine.IndexOf(",")))
        OneLine = OneLine.Substring(OneLine.IndexOf(",") + 1)
        IMG_Junction_Top = Val(OneLine.Substring(0, OneLine.IndexOf(",")))
        OneLine = OneLine.Substring(OneLine.IndexOf(",") + 1)
        ' Val reads only the leading number, so for "7,0,10,feet" the type is 7 and the trailing
        ' fields are ignored.
        ReadJctType = CInt(Val(OneLine))

    End Sub

    Private Sub DecomposePipeInfoString(ByRef OneLine As String, ByRef Pipe As Integer, ByRef PipeNumber_Caption As Integer, ByRef NumVert As Integer, ByRef XVert() As Single, ByRef YVert() As Single)
        If EXE_Mode Then : On Error Resume Next
        End If
        Dim Index As Integer
        Dim i As Integer
        ' Index starts at 1 and is handed to every read in turn, so fields are taken in the order
        ' ComposePipeInfoString writes them.
        Index = 1

        GetIntegerData(OneLine, Index, sepTypeEnum.isComma, Pipe, 0)
        GetIntegerData(OneLine, Index, sepTypeEnum.isComma, PipeNumber_Caption, 0)
        GetIntegerData(OneLine, Index, sepTypeEnum.isComma, NumVert, 0)
        ' Vertex arrays are used from 1 to NumVert, and element 0 is unused. With NumVert 0 the
        ' loop does not run.
        ReDim XVert(NumVert)
        ReDim YVert(NumVert)
        For i = 1 To NumVert
            GetSingleData(OneLine, Index, sepTypeEnum.isComma, XVert(i), 0)
            GetSingleData(OneLine, Index, sepTypeEnum.isComma, YVert(i), 0)
        Next i
    End Sub

    ''' <summary>
    ''' Turns an object tag into a slot and shows the matching pipe or junction tooltip. Tags that
    ''' resolve outside 1 to the current maximum, and other object types, show nothing.
    ''' </summary>
    Public Sub globalToolTipShow(ByVal objectType As objtypesEnum, ByVal ObjTag As Integer, ByVal ctl As Control, ByVal ShowDataType As PopUpConstants, ByVal ShowOutput As Boolean)
        Dim temp As Integer

        Select Case objectType
            Case objtypesEnum.objtypeJct
                temp = JctIndexFromTag(ObjTag)
                If temp > 0 And temp <= MaxJctIndex Then globalToolTipShow(JctObj(temp), ctl, ShowDataType, ShowOutput)
            Case objtypesEnum.objtypePipe
                temp = PipeIndexFromTag(ObjTag)
                If temp > 0 And temp <= MaxPipeIndex Then globalToolTipShow(PipeObj(temp), ctl, ShowDataType, ShowOutput)
        End Select

    End Sub

    ''' <summary>
    ''' Builds the pipe tooltip as nested HTML tables: a header row over an input table, plus an
    ''' OUTPUT column when output is shown.
    ''' </summary>
    Public Sub globalToolTipShow(ByVal pipe As CPipe, ByVal ctl As Control, ByVal TypeFlag As PopUpConstants, ByVal ShowOutput As Boolean)
        globalToolTip.BackColor = Drawing.Color.Ivory
        Dim pipeEnt As List(Of String())
        Dim gridOutptStrs As String
        Dim tooltipstr As String
        Dim headerstr As String
        Dim outputstr As String
        Dim tooltipWdth As Integer

        ' Input rows are always filled with popupSelectData, whatever TypeFlag is.
        pipeEnt = FillPopupPipeData(pipe, PopUpConstants.popupSelectData, True)


        If ShowOutput = True Then
            gridOutptStrs = ToHTMLTable(FillPipeOutputPopup(pipe, 2), "1",
" style=""width:100%; border-collapse:collapse; border: 1px solid #DBDBDB"" Cellpadding=""4"" border=""0"" cellspacing=""0""  ",
" style=""vertical-align: top; horizontal-align: center; top; border: 1px solid #DBDBDB"" ")
        Else
            gridOutptStrs = ""
        End If
        tooltipstr = ToHTMLTable(pipeEnt, "1",
 "      style=""width:100%; border-collapse:collapse; border: 1px solid #DBDBDB"" Cellpadding=""4"" border=""0"" cellspacing=""0""  ",
 " style=""vertical-align: top; horizontal-align: center; border: 1px solid #DBDBDB"" ")

        ' The header is upper-cased, "(" becomes "- " and ")" is dropped, so "X (Y)" becomes "X -
        ' Y". Outside EXE_Mode the slot index is appended in parentheses.
        headerstr = "<b>" + ToUpperAFT(pipe.NumberAndName(True, 1, False)).Replace("(", "- ").Replace(")", "")
        tooltipWdth = 600
        If EXE_Mode = True Then
        Else
            headerstr = headerstr & "</b> (" & pipe.PipeIndex & ")"
        End If

        Dim newListOutput As New List(Of String())

        ' A single input column is shown 300 wide; with the output column the tooltip is 600 wide.
        If gridOutptStrs = "" Then tooltipWdth = 300
        If gridOutptStrs.Trim = "" Then
            outputstr = ""
            newListOutput.Add(New String() {headerstr})
            newListOutput.Add(New String() {tooltipstr})
        Else
            outputstr = "<b>OUTPUT</b>"

            newListOutput.Add(New String() {headerstr, outputstr})
            newListOutput.Add(New String() {tooltipstr, gridOutptStrs})
        End If
        globalToolTip.ShowToolTipHTML(ToHTMLTable(newListOutput, "", "style=""background-color: AliceBlue; width:100%""", "style=""vertical-align: top;"""), Cursor.Position, tooltipWdth)

    End Sub

    ''' <summary>
    ''' Same layout as the pipe tooltip. When output is shown, property-definition rows are appended
    ''' to the input rows, and the output table fills the second, 50%-wide column.
    ''' </summary>
    Public Sub globalToolTipShow(ByVal jct As CJctCommon, ByVal ctl As Control, ByVal ShowDataType As PopUpConstants, ByVal ShowOutput As Boolean)

        globalToolTip.BackColor = Drawing.Color.Azure

        Dim tooltipWdth As Integer
        Dim jctEnt As List(Of String())
        Dim jctPropEnt As List(Of String())
        Dim outputEnt As List(Of String())
        Dim headstr As String
        Dim propstr2 As String
        Dim headerstr As String

        jctEnt = FillPopupJctData(jct, PopUpConstants.popupSelectData, True)

        If ShowOutput = True Then
            jctPropEnt = FillJctPropertyDefPopup(jct, True)
        Else
            jctPropEnt = New List(Of String())
        End If
        If ShowOutput = True Then
            outputEnt = FillJctOutputPopup(jct)
            propstr2 = ToHTMLTable(outputEnt, "1",
     " width=""100%"" style=""width:100%; border-collapse:collapse; border: 1px solid #DBDBDB"" Cellpadding=""4"" border=""0"" cellspacing=""0""  ",
     " style=""vertical-align: top; horizontal-align: center; border: 1px solid #DBDBDB"" ")

        Else
            propstr2 = ""
        End If

        For Each row As String() In jctPropEnt
            jctEnt.Add(row)
        Next
        headerstr = "<b>" + ToUpperAFT(jct.NumberAndName(True, 1, False)).Replace("(", "- ").Replace(")", "")
        tooltipWdth = 600
        If EXE_Mode = True Then
        Else
            headerstr = headerstr & "</b> (" & jct.JctIndex & ") "
        End If

        If propstr2 = "" Then tooltipWdth = 300
        Dim newListOutput As New List(Of String())
        If propstr2.Trim = "" Then
            headstr = ""
            newListOutput.Add(New String() {headerstr})
            newListOutput.Add(New String() {ToHTMLTable(jctEnt, "1",
 " width=""100%""     style="" border-collapse:collapse; border: 1px solid #DBDBDB"" Cellpadding=""4"" border=""0"" cellspacing=""0""  ",
 " style=""vertical-align: top; horizontal-align: center; border: 1px solid #DBDBDB"" ")})
        Else
            headstr = "<b>OUTPUT</b>"
            newListOutput.Add(New String() {headerstr, headstr})
            newListOutput.Add(New String() {ToHTMLTable(jctEnt, "1",
 " width=""100%""     style="" border-collapse:collapse; border: 1px solid #DBDBDB"" Cellpadding=""4"" border=""0"" cellspacing=""0""  ",
 " style=""vertical-align: top; horizontal-align: center; border: 1px solid #DBDBDB "" "), propstr2})
        End If
        globalToolTip.ShowToolTipHTML(ToHTMLTable(newListOutput, "", "style=""background-color: AliceBlue; width:100%""", "style=""vertical-align: top; width:50%"""), Cursor.Position, tooltipWdth)
    End Sub

    ''' <summary>
    ''' Makes one text column per name, and each string array fills a row by position. An array
    ''' shorter than the column list leaves the remaining cells DBNull, and a longer one throws when
    ''' the index passes the last column.
    ''' </summary>
    Public Function listToTable(lst As List(Of String()), ColumnNames() As String) As DataTable

        Dim tbl As DataTable = New DataTable()
        For Each colname As String In ColumnNames
            Dim PopupColumn As DataColumn = New DataColumn(colname)
            tbl.Columns.Add(PopupColumn)
        Next

        For Each lngth As String() In lst

            Dim row As DataRow = tbl.NewRow()
            For i As Integer = 0 To lngth.Length - 1

                row(i) = lngth(i)
            Next

            tbl.Rows.Add(row)
        Next

        listToTable = tbl

    End Function

    ''' <summary>
    ''' Returns a DataSet whose first table holds the pipe's input rows and whose second holds its
    ''' output rows. When ShowOutput is False the second table is empty, so callers can always read
    ''' both tables.
    ''' </summary>
    Public Function ObjectData(pipe As CPipe, TypeFlag As PopUpConstants, ShowOutput As Boolean) As DataSet
        ObjectData = New DataSet()
        ' Passes False as the last argument where the tooltip passes True.
        Dim pipeEnt1 As List(Of String()) = FillPopupPipeData(pipe, PopUpConstants.popupSelectData, False)

        Dim pipeEntTbl As DataTable = listToTable(pipeEnt1, {"Proprty", "Value"})

        Dim pipeOutputTbl As DataTable
        If ShowOutput = True Then

            Dim pipeEnt2 As List(Of String()) = FillPipeOutputPopup(pipe, 2)
            pipeOutputTbl = listToTable(pipeEnt2, {"Proprty", "Value"})
        Else
            pipeOutputTbl = New DataTable()

        End If


        ObjectData.Tables.Add(pipeEntTbl)
        ObjectData.Tables.Add(pipeOutputTbl)

    End Function

    ''' <summary>
    ''' Returns a DataSet of the junction's input rows, then its output rows. ShowOutput only
    ''' decides whether property-definition rows are appended to the input table, and the output
    ''' table is filled in every case.
    ''' </summary>
    Public Function ObjectData(jct As CJctCommon, ShowDataType As PopUpConstants, ShowOutput As Boolean) As DataSet
        ObjectData = New DataSet()
        Dim jctEnt1 As List(Of String()) = FillPopupJctData(jct, PopUpConstants.popupSelectData, False)
        Dim jctPropEnt As List(Of String())
        If ShowOutput = True Then
            jctPropEnt = FillJctPropertyDefPopup(jct, False)
            For Each row As String() In jctPropEnt
                jctEnt1.Add(row)
            Next
        End If
        Dim jctEntTbl As DataTable = listToTable(jctEnt1, {"Property", "Value"})
        Dim jctEnt2 As List(Of String()) = FillJctOutputPopup(jct)
        Dim jctOutputTbl As DataTable = listToTable(jctEnt2, {"Property", "Value"})
        ObjectData.Tables.Add(jctEntTbl)
        ObjectData.Tables.Add(jctOutputTbl)

    End Function


End Module
