Option Compare Text

Partial Module WORKMOD

    ''' <summary>
    ''' Builds the junction pop-up as nested HTML tables: a title row over the junction data,
    ''' with a second OUTPUT column of results only when ShowOutput is true.
    ''' </summary>
    Public Function globalToolTipText(jct As CJctCommon, ByVal ShowDataType As GlobalMod.PopUpConstants, ByVal ShowOutput As Boolean) As String

        globalToolTip.BackColor = Color.Azure
        Dim PopupSS As List(Of String())
        PopupSS = FillPopupJctData(jct, GlobalMod.PopUpConstants.popupSelectData, True)

        Dim NewPopUp As List(Of String())
        If ShowOutput Then
            NewPopUp = FillJctPropertyDefPopup(jct, True)
        Else
            NewPopUp = New List(Of String())
        End If
        Dim OpHTMLstring As String
        If ShowOutput Then
            OpHTMLstring = ToHTMLTable(FillJctOutputPopup(jct), "1", " width=""100%"" style=""width:100%; border-collapse:collapse; border: 1px solid #DBDBDB"" Cellpadding=""4"" border=""0"" cellspacing=""0""  ", " style=""vertical-align: top; horizontal-align: center; border: 1px solid #DBDBDB"" ")
        Else
            OpHTMLstring = ""
        End If
        ' Property-definition rows go after the junction data rows so both appear in the one
        ' left-hand table. When ShowOutput is false this list is empty and adds nothing.
        For Each RowArray As String() In NewPopUp
            PopupSS.Add(RowArray)
        Next

        Dim TitleHTMLstring As String
        ' Parentheses in the number-and-name become a dash separator. For example "J1 (Inlet)"
        ' becomes "J1 - Inlet" before the case change.
        TitleHTMLstring = "<b>" & ToUpperAFT(jct.NumberAndName(True, 1, False)).Replace("(", "- ").Replace(")", "")
        ' Outside EXE mode the internal JctIndex follows the title, for example "(12)".
        If EXE_Mode = False Then
            TitleHTMLstring &= "</b> (" & CStr(jct.JctIndex) & ") "
        End If
        Dim TotalArray As New List(Of String())
        Dim TotalArrayUbound As Integer = 600
        If OpHTMLstring = "" Then TotalArrayUbound = 300
        Dim OutputTitleStr As String
        ' Title row and content row must have the same column count. That is one column
        ' without output, or two with the OUTPUT header above the results table.
        If OpHTMLstring.Trim = "" Then
            OutputTitleStr = ""
            TotalArray.Add(New String() {TitleHTMLstring})
            TotalArray.Add(New String() {ToHTMLTable(PopupSS, "1", " width=""100%""     style="" border-collapse:collapse; border: 1px solid #DBDBDB"" Cellpadding=""4"" border=""0"" cellspacing=""0""  ", " style=""vertical-align: top; horizontal-align: center; border: 1px solid #DBDBDB"" ")})
        Else
            OutputTitleStr = "<b>OUTPUT</b>"
            TotalArray.Add(New String() {TitleHTMLstring, OutputTitleStr})
            TotalArray.Add(New String() {ToHTMLTable(PopupSS, "1", " width=""100%""     style="" border-collapse:collapse; border: 1px solid #DBDBDB"" Cellpadding=""4"" border=""0"" cellspacing=""0""  ", " style=""vertical-align: top; horizontal-align: center; border: 1px solid #DBDBDB "" "), OpHTMLstring})

        End If

        ' The outer table only lays out the title and content rows. The inner tables carry
        ' their own borders.
        Return ToHTMLTable(TotalArray, "", "style=""background-color: AliceBlue; width:100%""", "style=""vertical-align: top;""")
    End Function
    ''' <summary>
    ''' Checks whether connections have changed in the global Undo/Redo sense, and if so must clear the output windows and remove the corresponding items from the global Undo/Redo stack
    ''' </summary>
    Friend Sub CheckForClearOutput(ByVal StackArchetype As UndoRedoMgr.actionListArchetypeEnum, Optional ByVal NumActionsToRevert As Integer = 1, Optional ByVal UndoStackType As UndoRedoMgr.actionListEnum = UndoRedoMgr.actionListEnum.actionListUndo)
        ' Only a change in connections triggers the prompt. Every path resets
        ' SuppressClearOutput so the next check is not skipped.
        If WorkspaceComparer.DidConnectionsChange(False, False, False) Then
            Dim DummyBool As Boolean = False
            ' On cancel, the last NumActionsToRevert actions are reverted from the same stack
            ' the change came from, and the output windows are kept.
            If UserCancelCheck(DummyBool) Then
                'Undo the action
                If UndoStackType = UndoRedoMgr.actionListEnum.actionListUndo Then
                    UndoRedoManager.UndoActionSet(StackArchetype, NumActionsToRevert, True, True)
                Else
                    UndoRedoManager.RedoActionSet(StackArchetype, NumActionsToRevert, True)
                End If
                SuppressClearOutput = False
                Exit Sub
            End If
            'So clear the output window and remove the corresponding items from the Undo/Redo stack
            SuppressClearOutput = False
            ' Keeping the change means results no longer match the network, so the output
            ' windows are cleared.
            ClearOutputWindows(False, True, False, False, False)
        Else
            SuppressClearOutput = False
        End If
    End Sub
    Friend Enum ProcessClipStrOffsetEnum
        none
        MousePosition
        AvailableSpace
        PrePasteLocation
        GridSize
    End Enum
    ''' <summary>
    ''' Copy returns a separate instance, so callers can adjust the copy's edges without moving
    ''' the source bounds.
    ''' </summary>
    Friend Class RENVEVIABounds
        Public Sub New()

        End Sub
        Friend Property Left As Single
        Friend Property Right As Single
        Friend Property Top As Single
        Friend Property bottom As Single

        Friend Function Copy() As RENVEVIABounds
            Dim x As New RENVEVIABounds
            x.Left = Left
            x.Right = Right
            x.Top = Top
            x.bottom = bottom
            Return x
        End Function
    End Class
    Friend Enum SegmentCornerEnum
        None
        Top
        Bottom
    End Enum
    Friend Enum AlignObjectsEnum
        Lefts
        Centers
        Rights
        Bottoms
        Middles
        Tops
    End Enum

    ''' <summary>
    ''' Works on the first selected pipe only. The checks run in order: it must have
    ''' intermediate elevations, then a positive total length, then confirmation if it has
    ''' bends.
    ''' </summary>
    Friend Sub SplitPipeByIntermediateElevations()
        Dim Result As DialogResult

        If PipeObj(SelectedObjs.GetSelectedPipes(0)).NumLengthSegments = 1 Then
            ShowMessage("Selected pipe has no intemediate elevations to split on.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        ElseIf PipeObj(SelectedObjs.GetSelectedPipes(0)).LengthTotalFeet <= 0 Then
            ShowMessage("Selected pipe must have length defined.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        ' Over two vertices means interior bend points, which the split discards, so the user
        ' must agree first.
        If PipeObj(SelectedObjs.GetSelectedPipes(0)).NumVerticies > 2 Then
            Result = ShowMessage("The selected pipe has segments which will be removed if you split at the intermediate elevations. Do you wish to proceed?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            If Result = DialogResult.No Then Exit Sub
        End If
        With New GridInfoForm
            ' The dialog opens only if the form accepted the pipe.
            If .SetupFormForSplitPipeIntermediateElev(SelectedObjs.GetSelectedPipes(0)) Then
                Result = .ShowDialog(FORMMDI)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Builds one detached copy of OrigPipe for each piece between the ticked points (Checked),
    ''' in order from upstream. A piece takes the length segments from its start point up to the
    ''' next ticked point and begins at the elevation of its start point. The lists are indexed by
    ''' point, 0 being the upstream end.
    ''' </summary>
    Friend Sub SplitPipeIntermediateElev_CreateNewPipes(ByVal OrigPipe As CPipe, ByVal SegLengths As List(Of Single), ByVal Elevations As List(Of Single), ByRef NewPipes As List(Of CPipe), ByVal Checked As List(Of Boolean))
        Dim PointIndex As Integer
        Dim LastPoint As Integer
        Dim OrigData As String
        Dim Piece As CPipe = Nothing

        NewPipes.Clear()
        OrigData = OrigPipe.BuildData(False)
        LastPoint = SegLengths.Count - 1
        For PointIndex = 1 To LastPoint
            If Piece Is Nothing Then
                ' Flagged as temporary so parsing the copy leaves the original's tag alone.
                Piece = New CPipe
                Piece.ThisIsATempObj = True
                Piece.ParseData(OrigData, appNumbers.appNumberCurrent, 0)
                Piece.ClearAllLengthSegments()
                If PointIndex > 1 Then Piece.BeginElevation = Elevations(PointIndex - 1)
                NewPipes.Add(Piece)
            End If
            Piece.AddLengthSegment(SegLengths(PointIndex), Elevations(PointIndex))
            If PointIndex < LastPoint AndAlso Checked(PointIndex) Then Piece = Nothing
        Next PointIndex
    End Sub

    ''' <summary>
    ''' Builds one detached branch junction for each split point, named and at the elevation the
    ''' table gives (in the pipe's elevation units).
    ''' </summary>
    Friend Sub SplitPipeIntermediateElev_CreateNewJcts(ByVal OrigPipe As CPipe, ByVal Elevations As List(Of Single), ByVal JctNames As List(Of String), ByRef NewJcts As List(Of CJctCommon))
        Dim Index As Integer
        Dim NewJct As CJctCommon

        NewJcts.Clear()
        For Index = 0 To Elevations.Count - 1
            NewJct = New CJctCommon
            NewJct.ThisIsATempObj = True
            NewJct.InitializeJctType(JunctionTypeEnum.BRANCH)
            If Not EmptyString(JctNames(Index)) Then NewJct.Name = JctNames(Index)
            NewJct.ElevationUnits = OrigPipe.ElevationUnits
            NewJct.Elevation = Elevations(Index)
            NewJcts.Add(NewJct)
        Next Index
    End Sub

    ''' <summary>
    ''' Puts the split on the workspace: the junctions go on the pipe's straight line at the
    ''' length fraction of each split point, the original pipe keeps the first piece and ends at
    ''' the first new junction, and the other pieces become new pipes between the junctions.
    ''' SplitResult is 1 when the user chooses to go back because the line is too short for the
    ''' junctions; nothing is changed then. Otherwise it is 0 and the split is one undo step.
    ''' </summary>
    Friend Sub SplitPipeIntermediateElev_ConnectAndAdd(ByVal OrigPipe As CPipe, ByRef NewPipes As List(Of CPipe), ByRef NewJcts As List(Of CJctCommon), ByRef SplitResult As Integer)
        Dim Link As Northwoods.Go.GoStroke
        Dim StartPt As PointF
        Dim EndPt As PointF
        Dim DrawnLength As Double
        Dim TotalLength As Double
        Dim Fraction() As Double
        Dim JctPt() As PointF
        Dim JctSize As Single
        Dim k As Integer
        Dim NewIndex As Integer
        Dim ErrFlag As Integer
        Dim ClipStr As String = ""
        Dim Answer As DialogResult
        Const ThisActionSet As UndoRedoMgr.ActionSetTypeEnum = UndoRedoMgr.ActionSetTypeEnum.actionSetSplitPipeIntermediateElev

        SplitResult = 0
        Link = CType(OrigPipe.GoPipe.RealLink, Northwoods.Go.GoStroke)
        StartPt = Link.GetPoint(0)
        EndPt = Link.GetPoint(Link.PointsCount - 1)
        DrawnLength = Math.Sqrt((EndPt.X - StartPt.X) ^ 2 + (EndPt.Y - StartPt.Y) ^ 2)

        ' Fraction(k) is the share of the total length up to the end of piece k.
        ReDim Fraction(NewPipes.Count - 1)
        For k = 0 To NewPipes.Count - 1
            TotalLength = TotalLength + NewPipes(k).LengthTotal
            Fraction(k) = TotalLength
        Next k
        For k = 0 To NewPipes.Count - 1
            Fraction(k) = Fraction(k) / TotalLength
        Next k

        ' Each piece must be at least one junction icon long on the workspace.
        JctSize = COMPDATA.WorkspacePref.JunctionIconSize / 100 * 32
        For k = 0 To NewPipes.Count - 1
            If (Fraction(k) - If(k = 0, 0, Fraction(k - 1))) * DrawnLength < JctSize Then
                Answer = ShowMessage("The pipe on the workspace is too short to place the new junctions apart. Choose OK to place them anyway or Cancel to go back.",
                                     MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                If Answer = DialogResult.Cancel Then
                    SplitResult = 1
                    Exit Sub
                End If
                Exit For
            End If
        Next k

        ReDim JctPt(NewJcts.Count - 1)
        For k = 0 To NewJcts.Count - 1
            JctPt(k) = New PointF(CSng(StartPt.X + (EndPt.X - StartPt.X) * Fraction(k)), CSng(StartPt.Y + (EndPt.Y - StartPt.Y) * Fraction(k)))
        Next k

        'Record undo information: the original pipe as it was, then everything the split adds.
        SelectedObjs.ClearAllSelections()
        SelectedObjs.AddSelectedPipe(OrigPipe.PipeIndex)
        BuildClipString(ClipStr, ErrFlag)
        UndoRedoManager.AddAction_WorkspaceDelete(ClipStr, ThisActionSet)

        'The original pipe keeps the first piece.
        OrigPipe.ClearAllLengthSegments()
        For k = 1 To NewPipes(0).NumLengthSegments
            OrigPipe.AddLengthSegment(NewPipes(0).LengthSegmentLength(k), NewPipes(0).LengthSegmentEndElev(k))
        Next k
        Link.SetPoints(New PointF() {StartPt, JctPt(0)})
        OrigPipe.UpdateLabel(True)
        NewPipes(0) = OrigPipe
        UndoRedoManager.AddAction_WorkspaceAdd(UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe, OrigPipe.Number, ThisActionSet)

        'New junctions, made as a junction dropped from the toolbox is.
        For k = 0 To NewJcts.Count - 1
            MaxJctIndex = MaxJctIndex + 1
            NewIndex = MaxJctIndex
            CreateJctObject("", NewIndex, NewJcts(k).JctType, False, ErrFlag)
            With JctObj(NewIndex)
                .JctIndex = NewIndex
                .Number = FindAvailJctNum()
                .Name = NewJcts(k).Name
                .ElevationUnits = NewJcts(k).ElevationUnits
                .Elevation = NewJcts(k).Elevation
                .CenterX = JctPt(k).X
                .CenterY = JctPt(k).Y
            End With
            Call LoadAndSetupJctIcon(NewIndex, FORMWorkspace.DiagramWS, False, 0)
            JctObj(NewIndex).UpdateJctLabel(True)
            NewJcts(k) = JctObj(NewIndex)
            UndoRedoManager.AddAction_WorkspaceAdd(UndoRedoMgr.actionObjTypeEnum.actionObjTypeJct, JctObj(NewIndex).Number, ThisActionSet)
        Next k

        'New pipes between the junctions; the last one ends where the original pipe ended.
        For k = 1 To NewPipes.Count - 1
            MaxPipeIndex = MaxPipeIndex + 1
            NewIndex = MaxPipeIndex
            ReDim Preserve PipeObj(MaxPipeIndex)
            PipeObj(NewIndex) = NewPipes(k)
            With PipeObj(NewIndex)
                .ThisIsATempObj = False
                .PipeIndex = NewIndex
                .ScenarioName = ScenarioMgr.CurrentPathName
                .UpdateTagOnly(FindAvailPipeNum(-1))
                .GoPipe.AFTPipe = PipeObj(NewIndex)
                .GoPipe.RealLink.SetPoints(New PointF() {JctPt(k - 1), If(k < NewPipes.Count - 1, JctPt(k), EndPt)})
                FORMWorkspace.DiagramWS.Document.Add(.GoPipe)
                FORMWorkspace.DiagramWS.Document.LinksLayer.MoveBefore(Nothing, .GoPipe)
                .UpdateLabel(True)
            End With
            UndoRedoManager.AddAction_WorkspaceAdd(UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe, PipeObj(NewIndex).Number, ThisActionSet)
        Next k

        ' Reconnect so the pipes attach to the junctions at their ends.
        COMPDATA.AutoConnectAll(True)
        UndoRedoManager.FinalizeUndoSet(False)
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired
    End Sub

    Friend Sub TeeWyesAutoArrangeCheck()
        Dim i As Integer
        For i = 1 To MaxJctIndex
            If JctObj(i).JctType = CJctCommon.JunctionTypes.TeeWye Then
                With JctObj(i).JTeeWye
                    If .DiagramArrangementMode = CJctTeeWye.arrangementMode.AutoArrange Then
                    End If
                End With
            End If
        Next

    End Sub
    Friend Sub CreateForceSet()

    End Sub
End Module
