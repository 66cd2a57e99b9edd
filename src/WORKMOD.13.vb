Option Compare Text

Partial Module WORKMOD

    ''' <summary>
    ''' Builds the junction pop-up as nested HTML tables: a title row over the junction data,
    ''' with a second OUTPUT column of results only when ShowOutput is true.
    ''' </summary>
    Public Function globalToolTipText(jct As CJctCommon, ByVal ShowDataType As GlobalMod.PopUpConstants, ByVal ShowOutput As Boolean) As String

        globalToolTip.BackColor = Color.Azure
        Dim HTMLstring As String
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
        HTMLstring = ToHTMLTable(TotalArray, "", "style=""background-color: AliceBlue; width:100%""", "style=""vertical-align: top;""")
        Return HTMLstring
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
            Dim OK As Boolean = .SetupFormForSplitPipeIntermediateElev(SelectedObjs.GetSelectedPipes(0))
            If OK Then
                Result = .ShowDialog(FORMMDI)
            End If
        End With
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
