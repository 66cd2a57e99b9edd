Option Compare Text

Imports System.Text

Partial Module WORKMOD

    Private Function JoinPipes(ByRef rtnMsg As Text.StringBuilder) As Boolean
        'Assumes an error has not yet been encountered
        Dim i As Integer, n As Integer, nJct As Integer
        Dim PipeArray(1) As Integer, JctArray(1) As Integer
        Dim SelectedPipeIdxsSorted As List(Of Integer)
        Dim SelectedJctIdxsSorted As List(Of Integer)
        Dim FirstPipeIndex As Integer
        Dim LastPipeIndex As Integer
        Dim JctBetweenPipes As Integer
        Dim NewPipeIndex As Integer, NextJct As Integer
        Dim tempPipeIndex As Integer, tempJctIndex As Integer
        Dim PipeTag As Integer, JctTag As Integer
        Dim tempJctNum As Integer
        Dim greatestK As Single
        Dim tempK1 As Single
        Dim msgBoxStr As String
        Dim tempString As String
        Try
            Dim i2 As Integer, j As Integer
            'Run a Auto-Connect Through (clear all connections out of workspace)
            '*** Do this here so I can make several assumptions regarding connectivity
            SolveMod.SetSolverObjConnectionIndexes(COMPDATA.objtypesEnum.objtypeBoth, 0)
            ' Connections are cleared and rebuilt before anything is read, so the upstream and
            ' downstream junction indexes used below match the workspace.
            COMPDATA.AutoConnectAll(True)
            FillPipeArray(ObjSelectEnum.ObjSelectWorkspaceSelected, PipeArray, n, False, -1)
            FillJctArray(ObjSelectEnum.ObjSelectWorkspaceSelected, JctArray, nJct, False, -1, 0)
            'Check pipe lengths before combining them.
            For i2 = 1 To n
                i = PipeArray(i2)
                If Not (PipeObj(i).LengthTotalFeet > 0) Then
                    msgBoxStr = "Cannot combine selected pipes. Pipe " & PipeObj(i).Number & " length must be greater than 0"
                    COMMON.ShowMessage(msgBoxStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Return False
                End If
            Next i2

            'Check that all selected pipes have the same diameter before combining them.
            For j = 2 To n
                i = PipeArray(j)
                If Not CommonNumbers.NearRealNumbers(PipeObj(i).IDFeet(diaChangeEnum.diaSolverReduced), PipeObj(PipeArray(1)).IDFeet(diaChangeEnum.diaSolverReduced), 0.99999) Then
                    msgBoxStr = "Cannot combine selected pipes. Diameters of these pipes are different: " & PipeObj(i).Number & " and " & PipeObj(PipeArray(1)).Number
                    COMMON.ShowMessage(msgBoxStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Return False
                End If
            Next j

            ' A chain of n pipes has exactly n - 1 junctions between them. For example, 3 pipes
            ' need exactly 2 selected junctions. End junctions must stay unselected so they remain
            ' attached to the surviving pipe.
            If nJct + 1 > n Then
                msgBoxStr = "There are too many selected junctions compared to number of selected pipes. Do not select junctions at endpoints."
                COMMON.ShowMessage(msgBoxStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            ElseIf nJct + 1 < n Then
                msgBoxStr = "There are not enough selected junctions compared to number of selected pipes. Select all junctions between pipes."
                COMMON.ShowMessage(msgBoxStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            Else
                'Now that we know the selection is all pipes, we can sort them and check the list of selected junctions
                SelectedPipeIdxsSorted = SelectedObjs.GetSelectedPipes
                SelectedJctIdxsSorted = SelectedObjs.GetSelectedJcts
                For Each JctTag In SelectedJctIdxsSorted
                    With JctObj(JctTag)
                        Select Case .JctType
                            Case JunctionTypeEnum.jctTypeBranch
                                If .NumberOfPipes > 2 Then
                                    msgBoxStr = "Cannot combine branch junctions with more than two pipes like junction " & ToSTR(.Number)
                                    COMMON.ShowMessage(msgBoxStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                                    Return False
                                End If
                            ' Area changes pass with no further check.
                            Case JunctionTypeEnum.jctTypeAreaChange
                            Case JunctionTypeEnum.jctTypeBend
                                ' Elbows of type 0 with R/D from 0.5 up to, but not including, 1
                                ' are rejected. Other elbows pass.
                                If .JElbow.ElbowType = 0 And .JElbow.R_D < 1 And .JElbow.R_D >= 0.5 Then
                                    'Junctions that have an Re-based loss model can only be combined with the same type of
                                    'loss model.
                                    msgBoxStr = "Cannot combine flow dependent loss models like junction " & ToSTR(.Number)
                                    COMMON.ShowMessage(msgBoxStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                                    Return False
                                End If
                            Case JunctionTypeEnum.jctTypeValve, JunctionTypeEnum.jctTypeCheck, JunctionTypeEnum.jctTypeOrifice, JunctionTypeEnum.jctTypeVenturi, JunctionTypeEnum.jctTypeScreen, JunctionTypeEnum.jctTypeHeatExch, JunctionTypeEnum.jctTypeRotatingCmpnt
                                ' Only loss types up to the constant K model are accepted for
                                ' these junction types.
                                If .SpecificJunctionType.LossType > lossModelEnum.lossModelKConstant Then
                                    'Junctions that have a polynomial loss model can only be combined with themselves.
                                    msgBoxStr = "Cannot combine polynomial loss models like junction " & ToSTR(.Number)
                                    COMMON.ShowMessage(msgBoxStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                                    Return False
                                End If
                            Case JunctionTypeEnum.jctTypeControl
                                ' Only special condition 2 is accepted.
                                If .SpecialCondition <> 2 Then
                                    'Control valves can only be combined if they have a special condition of "Open - No Control"
                                    msgBoxStr = "Cannot combine control valves like junction " & ToSTR(.Number) & " unless they have a Special Condition set to 'Open - No Control'"
                                    COMMON.ShowMessage(msgBoxStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                                    Return False
                                End If
                            ' Any junction type not listed above blocks the join.
                            Case Else
                                msgBoxStr = "Cannot combine junctions of type " & JunctionTypeText(.JctType) & " like junction " & ToSTR(.Number)
                                COMMON.ShowMessage(msgBoxStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                                Return False
                        End Select
                    End With
                Next

                'Now we need to ensure that there is a perfect, unbranched path between selected pipes.
                FirstPipeIndex = 0  'Pipe that has no selected upstream junction
                LastPipeIndex = 0  'Pipe that has no selected downstream junction
                For Each PipeTag In SelectedPipeIdxsSorted
                    If Not SelectedJctIdxsSorted.Contains(PipeObj(PipeTag).UpstreamJctIndex) Then
                        If FirstPipeIndex = 0 Then
                            FirstPipeIndex = PipeTag
                        Else
                            msgBoxStr = "Pipes and junctions must be in a continuous path."
                            COMMON.ShowMessage(msgBoxStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                            Return False
                        End If
                    End If
                    If Not SelectedJctIdxsSorted.Contains(PipeObj(PipeTag).DownstreamJctIndex) Then
                        If LastPipeIndex = 0 Then
                            LastPipeIndex = PipeTag
                        Else
                            msgBoxStr = "Pipes and junctions must be in a continuous path."
                            COMMON.ShowMessage(msgBoxStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                            Return False
                        End If
                    End If
                Next PipeTag
                If FirstPipeIndex = 0 Or LastPipeIndex = 0 Then
                    'If a first pipe and last pipe weren't determined, then things aren't going
                    'to work and the user is selecting something incorrectly.
                    msgBoxStr = "Pipes and junctions must be in a continuous path."
                    COMMON.ShowMessage(msgBoxStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Return False
                End If
                'Start with the "FirstPipeIndex" and make sure that there is always
                'a selected pipe downstream of a selected junction downstream of that pipe.
                'This code replaces the original code, which required that a selected pipe
                'just followed a selected junction.
                Dim SortedPipeIndexes As New List(Of Integer)
                SortedPipeIndexes.Add(FirstPipeIndex)
                ' The walk starts at the first pipe's outlet junction, picks the selected pipe
                ' there not yet in the list, then moves on to that pipe's outlet junction. The
                ' Contains check keeps it from stepping back into the pipe it just came from. The
                ' loop ends at the first junction that is not selected, which is the far end of
                ' the last pipe.
                NextJct = PipeObj(FirstPipeIndex).DownstreamJctIndex
                Dim JctFound As Boolean = False
                Do  'Until NextJct is not a selected junction (an end condition will get hit before that happens, but will exit the function and display a messagebox)
                    JctFound = False    '  Always reset this to false.  If we get through the loop with it still being false, we know that something is up.
                    For j = 1 To JctObj(NextJct).NumberOfPipes
                        If SelectedPipeIdxsSorted.Contains(JctObj(NextJct).PipeIndex(j)) And Not SortedPipeIndexes.Contains(JctObj(NextJct).PipeIndex(j)) Then
                            SortedPipeIndexes.Add(JctObj(NextJct).PipeIndex(j))
                            NextJct = PipeObj(SortedPipeIndexes(SortedPipeIndexes.Count - 1)).DownstreamJctIndex
                            JctFound = True
                            'There is only one selected pipe downstream of a selected junction that ends in a selected junction.
                        End If
                    Next j
                    If Not JctFound Then
                        'This would happen if the collection of pipes is not a contiguous path.
                        msgBoxStr = "Pipes must be in a continuous path."
                        COMMON.ShowMessage(msgBoxStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                        Return False
                    End If
                Loop While SelectedJctIdxsSorted.Contains(NextJct)

                'Record undo information
                BuildClipString(tempString, 0)
                UndoRedoManager.AddAction_WorkspaceDelete(tempString, UndoRedoMgr.ActionSetTypeEnum.actionSetJoinPipesJcts)
                ResetPipeElevationsToJcts()
                'Use the SortedPipeIndexes list from this point on to handle the selected pipes.

                Dim PipeNumList As New List(Of Integer) 'Collection to save the pipe numbers of the pipes that will be deleted.
                Dim JctNumList As New List(Of Integer) 'Collection to save the numbers of the junctions that will be deleted.
                ' Index 0 of SortedPipeIndexes is the surviving pipe. Every later pipe is lumped
                ' into it, and the junction merged with each pipe is that pipe's upstream
                ' junction.
                For i2 = 1 To SortedPipeIndexes.Count - 1
                    'Combine all data from this pipe into the permanent pipe number
                    i = SortedPipeIndexes(i2)
                    PipeTag = PipeObj(i).Number
                    FirstPipeIndex = SortedPipeIndexes(0)
                    JctBetweenPipes = PipeObj(i).UpstreamJctIndex
                    PipeNumList.Add(PipeTag)
                    JctNumList.Add(JctObj(JctBetweenPipes).Number)
                    'Check junction type and (normally) set junction loss of first pipe to 0.
                    'In the handbook valve model case, the addlossID must be written to the AddLoss Array.
                    greatestK = 0
                    tempJctNum = -1
                    With JctObj(JctBetweenPipes)
                        Select Case .JctType
                            Case JunctionTypeEnum.jctTypeBranch
                                ' For a branch, take the larger of the in and out K on each leg
                                ' and sum the two legs. Example: legs of (0.3, 0.5) and (0.2, 0.1)
                                ' give 0.5 + 0.2 = 0.7.
                                greatestK = Maximum(.JBranch.K_In(1), .JBranch.K_Out(1))
                                greatestK += Maximum(.JBranch.K_In(2), .JBranch.K_Out(2))
                                ' Equal signs mean both pipes have the same orientation at this
                                ' junction. One of them is reversed so the merged chain runs in a
                                ' single direction.
                                If Math.Sign(.PipeIndexSigned(1)) = Math.Sign(.PipeIndexSigned(2)) Then
                                    'There is a loss associated with the other branch; combine the branches with
                                    'a second branch remotely located from the pump or tank
                                    'Reverse the flow if needed so that it looks right.
                                    If .PipeIndexSigned(1) < 0 Then
                                        PipeObj(.PipeIndex(1)).ReverseFlow()
                                    Else
                                        PipeObj(.PipeIndex(2)).ReverseFlow()
                                    End If
                                End If
                            Case JunctionTypeEnum.jctTypeValve
                                'Equivalent loss is Kv Setting or Valve open loss plus loss associated with any AddedLossData
                                With .JValve
                                    If .LossType = lossTypeEnum.FlowSolveLossK Then
                                        greatestK = .LossValue(diaChangeEnum.diaInput)
                                    Else
                                        'Do not count a loss through a self-choke valve.
                                        greatestK = 0
                                    End If
                                    ' Only handbook valves with a positive AddLossID keep their
                                    ' own loss ID. Everything else is added under ID 800 in the
                                    ' special category.
                                    If .ValveSource = valveSourceEnum.valveSourceHandbook And .AddLossID > 0 Then
                                        tempJctNum = .AddLossID
                                    End If
                                End With
                            Case JunctionTypeEnum.jctTypeAreaChange
                                greatestK = .JAreaChange(diaChangeEnum.diaInput)
                            Case JunctionTypeEnum.jctTypeBend
                                greatestK = .JElbow.LossValue(diaChangeEnum.diaInput)
                            Case JunctionTypeEnum.jctTypeCheck
                                If .JCheckValve.LossType = lossTypeEnum.lossTypeLossK Then
                                    greatestK = .JCheckValve.LossValue(diaChangeEnum.diaInput)
                                Else
                                    'Do not count a loss through a self-choke check valve.
                                    greatestK = 0
                                End If
                            Case JunctionTypeEnum.jctTypeOrifice
                                With .JOrifice
                                    greatestK = .LossValue(diaChangeEnum.diaInput)
                                    If .LossType = OrificeVenturiLossType.lossTypeLossK Then
                                        If UnitsExist(.FlowAreaUnits) Then
                                            ' The area ratio uses the junction's first pipe.
                                            ' Without flow area units the ratio falls back to 1.
                                            tempK1 = .FlowAreaSolver / PipeObj(JctObj(JctBetweenPipes).PipeIndex(1)).Area(diaChangeEnum.diaSolverReduced)
                                        Else
                                            tempK1 = 1
                                        End If
                                        greatestK = K_Orifice_From_Cd(.LossValue(diaChangeEnum.diaInput), tempK1)
                                    End If
                                End With
                            Case JunctionTypeEnum.jctTypeVenturi
                                With .JVenturi
                                    greatestK = .LossValue(diaChangeEnum.diaInput)
                                    If .LossType = OrificeVenturiLossType.lossTypeLossK Then
                                        ' Venturi K always uses an area ratio of 1.
                                        tempK1 = 1
                                        greatestK = K_Orifice_From_Cd(.LossValue(diaChangeEnum.diaInput), tempK1)
                                    End If
                                End With
                            Case JunctionTypeEnum.jctTypeScreen
                                With .JScreen
                                    greatestK = .LossValue(diaChangeEnum.diaInput)
                                    If .LossType = ScreenLossType.lossTypeLossK Then
                                        If UnitsExist(.FlowAreaUnits) Then
                                            tempK1 = .FlowAreaSolver / PipeObj(JctObj(JctBetweenPipes).PipeIndex(1)).Area(diaChangeEnum.diaSolverReduced)
                                        Else
                                            tempK1 = 1
                                        End If
                                        greatestK = K_Orifice_From_Cd(.LossValue(diaChangeEnum.diaInput), tempK1)
                                    End If
                                End With
                            Case JunctionTypeEnum.jctTypeHeatExch
                                greatestK = .JHeatExch(diaChangeEnum.diaInput)
                            Case JunctionTypeEnum.jctTypeRotatingCmpnt
                                greatestK = .JGenComp(diaChangeEnum.diaInput)
                            Case JunctionTypeEnum.jctTypeControl
                                Select Case .JControlValve.LossType
                                    ' Only loss type 1 carries a loss over (the full open loss).
                                    ' Runtime and any other loss types add nothing.
                                    Case Is = -1
                                        'In runtime loss - loss is zero when combining pipes
                                        greatestK = 0
                                    Case Is = 1
                                        'Constant loss
                                        greatestK = .JControlValve.FullOpenLoss
                                    Case Else
                                        'No handbook valve models
                                        greatestK = 0
                                End Select
                        End Select
                    End With
                    ' Example: a junction K of 2.0 with a junction design factor of 1.1 and a pipe
                    ' loss factor of 1.2 gives 2.0 * 1.1 / 1.2 = 1.833. These are Single values,
                    ' so a pipe factor of zero gives Infinity here rather than an exception.
                    greatestK *= JctObj(JctBetweenPipes).DesignFactor
                    greatestK /= PipeObj(FirstPipeIndex).DesignFactorLosses

                    'Combination of junctions complete.
                    PipeObj(FirstPipeIndex).LumpData(PipeObj(i), "")

                    ' Junctions with no positive K add no loss entry, although their pipe is still
                    ' lumped into the survivor.
                    If greatestK > 0 Then
                        'Add greatest K value as loss in parent pipe.
                        If JctObj(JctBetweenPipes).JctType = JunctionTypeEnum.jctTypeValve And _
                                        tempJctNum > -1 Then
                            PipeObj(FirstPipeIndex).AddNewLossToPipe(tempJctNum, 1, CAddLoss.addlossCatEnum.addlossCatValve, greatestK, -1)
                        Else
                            PipeObj(FirstPipeIndex).AddNewLossToPipe(800, 1, CAddLoss.addlossCatEnum.addlossCatSpecial, greatestK, -1)
                        End If
                    End If
                    'now reset lumping tags for pipes with the old pipe tag

                    For tempPipeIndex = 1 To MaxPipeIndex
                        If PipeObj(tempPipeIndex).LumpSourcePipeTag = PipeTag Then PipeObj(tempPipeIndex).LumpSourcePipeTag = PipeObj(FirstPipeIndex).Number
                    Next tempPipeIndex
                Next i2    'Next building to combine data with

                'Update the Label for the remaining pipe.
                PipeObj(FirstPipeIndex).UpdateLabel(True)

                rtnMsg.AppendLine(vbCrLf)
                rtnMsg.AppendLine("Combined Pipes ")
                For i2 = 0 To SortedPipeIndexes.Count - 1
                    rtnMsg.Append(PipeObj(SortedPipeIndexes(i2)).Number & If(i2 < SortedPipeIndexes.Count - 1, ", ", ""))
                Next i2

                rtnMsg.AppendLine(vbCrLf & vbCrLf & "Combined Junction" & If(JctNumList.Count = 1, " ", "s "))
                For Each tempJctNum In JctNumList
                    ' The separator is dropped when the value equals the last number, which relies
                    ' on junction numbers being distinct.
                    rtnMsg.Append(tempJctNum & If(tempJctNum <> JctNumList(JctNumList.Count - 1), ", ", ""))
                Next tempJctNum
                'Add pipe with new properties and delete old pipes & junctions.
                UndoRedoManager.AddAction_WorkspaceAdd(UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe, PipeObj(SortedPipeIndexes(0)).Number, UndoRedoMgr.ActionSetTypeEnum.actionSetJoinPipesJcts)
                ' Pipes are deleted by number and each index is looked up again just before its
                ' deletion, because SwitchAndDelPipe renumbers as it deletes and stored indexes
                ' would no longer point at the right pipe.
                For Each PipeTag In PipeNumList
                    tempPipeIndex = PipeIndexFromTag(PipeTag)
                    SwitchAndDelPipe(tempPipeIndex, NewPipeIndex, True)     ' Renumber and then delete.
                Next
                'Delete the junctions.
                For Each JctTag In JctNumList
                    tempJctIndex = JctIndexFromTag(JctTag)
                    SwitchAndDelJct(tempJctIndex, NewPipeIndex, False, True)
                Next
                ' Reconnect after deletions so the surviving pipe attaches to the junctions at
                ' both ends of the former chain.
                COMPDATA.AutoConnectAll(True)
                UndoRedoManager.FinalizeUndoSet(False)

                Return True
            End If
        Catch ex As Exception
            tempString = "Unexpected Error Encountered: " & vbCrLf & ex.ToString
            COMMON.ShowMessage(tempString, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Return False
        End Try
    End Function

    Friend Function IsObjClosedByItself(ByVal ObjType As objtypesEnum, ByVal ObjTag As Integer, ByVal LocalClosedByString As String) As Boolean
        'May need to worry about the possibility of closing an object multiple times.
        '       A->B(P1,P2)->E
        '       x->B(P3)->E
        Dim tmpStr As String
        ' Any type other than pipe is treated as a junction and searched with a J prefix.
        If ObjType = objtypesEnum.objtypePipe Then
            tmpStr = "P" & ToSTR(ObjTag)
        Else
            tmpStr = "J" & ToSTR(ObjTag)
        End If
        ' The search looks for the prefixed tag anywhere in the string, not followed by another digit.
        If System.Text.RegularExpressions.Regex.IsMatch(LocalClosedByString, tmpStr & "(?!\d)") Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub SelectionMoved(ByVal Diagram As AFTDiagram)
        Dim ii As Integer
        Dim obj As Northwoods.Go.GoCollectionEnumerator = CType(Diagram.Selection, Northwoods.Go.GoCollection).GetEnumerator
        Dim saveChange As Boolean
        Dim jct As CJctCommon
        Dim tmpJctIndex As Integer
        Dim changeEffect As Integer

        ' The change effect is evaluated once for the whole move, not per item.
        ModelChangeEffect(changeEffect, saveChange, False)
        ' The enumerator is advanced once per selected item, so its count and the loop count must
        ' stay in step.
        For ii = 0 To CType(Diagram.Selection, Northwoods.Go.GoCollection).Count - 1
            obj.MoveNext()
            Select Case True
                ' The image case must stay before the junction case, because Select Case True
                ' takes the first match.
                Case TypeOf obj.Current Is AFTDiagramImage
                    'Prevent junction on junction conditions.
                    If WorkspacePref.SnapToGrid <> 0 Then
                        'Bits to keep from double snap after edit positions of pipes and junctions
                        MoveJunctionOffAJunction(CType(CType(obj.Current, AFTDiagramImage).Parent, AFTDiagramJunction), Diagram, False)
                    End If
                    ' For an image the owning junction is its parent, so both cases end up
                    ' updating the same junction object.
                    jct = DirectCast(obj.Current.Parent, AFTDiagramJunction).AFTJunction
                    tmpJctIndex = jct.JctIndex
                    JctChangeEffect(tmpJctIndex, True)
                    ' Written back from the local so the junction keeps whatever index
                    ' JctChangeEffect leaves in it.
                    jct.JctIndex = tmpJctIndex
                Case TypeOf obj.Current Is AFTDiagramJunction
                    'Prevent junction on junction conditions.
                    If WorkspacePref.SnapToGrid <> 0 Then
                        'Bits to keep from double snap after edit positions of pipes and junctions
                        MoveJunctionOffAJunction(CType(obj.Current, AFTDiagramJunction), Diagram, False)
                    End If
                    jct = DirectCast(obj.Current, AFTDiagramJunction).AFTJunction
                    tmpJctIndex = jct.JctIndex
                    JctChangeEffect(tmpJctIndex, True)
                    jct.JctIndex = tmpJctIndex
                Case TypeOf obj.Current Is AFTDiagramPipe
                    PipeChangeEffect(DirectCast(obj.Current, AFTDiagramPipe).AFTPipe.PipeIndex, True)
            End Select
        Next ii
        FORMWorkspace.UpdateSelectionCount(True, True)
    End Sub

    Friend Function dbgGetLineCount() As Integer
        'Just a simple utility routine to get a count of the lines in a lot of files...
        Dim TotalLineCount As Integer = 0
        Dim NonBlankLineCount As Integer = 0
        Dim CmtLineCount As Integer = 0
        Dim BlankLineCount As Integer = 0
        Dim str As String
        Dim AllFilesList As New ArrayList(200)
        Dim filecount As Integer = 0

        Dim subdirs As String() = New String() {"*.vb", "*.bas", "*.cls"}
        Dim mask As String

        'List all "root" directories.
        Dim RootDirs(5) As String
        RootDirs = New String() {"C:\ANet_Source\Suite_F10_A7_I7\Dotnet", "C:\ANet_Source\Suite_F10_A7_I7\Forms", "C:\ANet_Source\Suite_F10_A7_I7\ModulesClasses", "C:\ANet_Source\Suite_F10_A7_I7\eLicense", "C:\ANet_Source\Suite_F10_A7_I7\GIS"}
        For Each dir As String In RootDirs  'each directory being examined
            Dim di As IO.DirectoryInfo = New IO.DirectoryInfo(dir)
            Dim aryFi As IO.FileInfo() = Nothing
            Dim fi As IO.FileInfo = Nothing
            For Each mask In subdirs
                ' GetFiles without a search option reads only the top level of each directory, not
                ' subfolders.
                aryFi = di.GetFiles(mask)
                For Each fi In aryFi
                    AllFilesList.Add(fi.FullName)
                    filecount += 1
                    Dim tmpfilename As String = fi.FullName
                    Dim objReader As IO.StreamReader
                    objReader = IO.File.OpenText(tmpfilename)
                    str = objReader.ReadLine
                    Do Until str Is Nothing
                        TotalLineCount += 1
                        ' Lines are trimmed first, so an indented line that starts with an
                        ' apostrophe still counts as a comment line.
                        str = str.Trim
                        If str.Length = 0 Then
                            BlankLineCount += 1
                        ElseIf str.Substring(0, 1) = "'" Then
                            CmtLineCount += 1
                        Else : NonBlankLineCount += 1
                        End If
                        str = objReader.ReadLine
                    Loop
                    objReader.Close()
                Next
            Next
        Next

        ' Only the total is returned. The blank, comment and code counts stay local.
        Return TotalLineCount

    End Function


    Public Function globalToolTipText(objectType As objtypesEnum, objindex As Integer, ShowDataType As GlobalMod.PopUpConstants, ShowOutput As Boolean) As String
        Dim temptring As String
        Select Case objectType
            Case COMPDATA.objtypesEnum.objtypeJct
                temptring = globalToolTipText(JctObj(objindex), ShowDataType, ShowOutput)
            Case COMPDATA.objtypesEnum.objtypePipe
                temptring = globalToolTipText(PipeObj(objindex), ShowDataType, ShowOutput)
        End Select
        ' Any other object type leaves the string unset, so Nothing is returned.
        Return temptring
    End Function

    Public Function globalToolTipText(pipe As CPipe, TypeFlag As GlobalMod.PopUpConstants, ShowOutput As Boolean) As String
        Dim tooltipstring As String

        ' This sets the color on the shared tooltip instance, so it affects every later tooltip
        ' shown through it.
        globalToolTip.BackColor = Color.Ivory
        'could alternatively pass in the input values...

        Dim pipedatastring As String
        Dim outputdatastring As String
        Dim titlestring As String
        Dim outputtitle As String
        pipedatastring = ToHTMLTable(FillPopupPipeData(pipe, PopUpConstants.popupSelectData, True),
              "1",
              "      style=" & Chr(34) & "width:100%; border-collapse:collapse; border: 1px solid #DBDBDB" & Chr(34) & " Cellpadding=" & Chr(34) & "4" & Chr(34) & " border=" & Chr(34) & "0" & Chr(34) & " cellspacing=" & Chr(34) & "0" & Chr(34) & "  ",
              " style=" & Chr(34) & "vertical-align: top; horizontal-align: center; border: 1px solid #DBDBDB" & Chr(34) & " ")
        If ShowOutput Then
            outputdatastring = ToHTMLTable(FillPipeOutputPopup(pipe, 2), "1",
                                                                " style=" & Chr(34) & "width:100%; border-collapse:collapse; border: 1px solid #DBDBDB" & Chr(34) & " Cellpadding=" & Chr(34) & "4" & Chr(34) & " border=" & Chr(34) & "0" & Chr(34) & " cellspacing=" & Chr(34) & "0" & Chr(34) & "  ",
                                                                " style=" & Chr(34) & "vertical-align: top; horizontal-align: center; top; border: 1px solid #DBDBDB" & Chr(34) & " ")
        Else
            outputdatastring = ""
        End If
        ' Parentheses around the name become a dash. Example: "A (B)" becomes "A - B" before the
        ' case change.
        titlestring = "<b>" & ToUpperAFT(pipe.NumberAndName(True, 1, False)).Replace("(", "- ").Replace(")", "") 'UPPERCASE 
        ' The pipe index is appended to the title only outside EXE_Mode.
        If EXE_Mode Then titlestring &= "</b>" Else titlestring &= "</b> (" & pipe.PipeIndex & ")"
        outputtitle = "<b>OUTPUT</b>"

        Dim databundle As New List(Of String())
        ' The output column is added only when the output table has visible content. Otherwise the
        ' tooltip is a single column.
        If outputdatastring.Trim = "" Then
            outputtitle = ""
            databundle.Add({titlestring})
            databundle.Add({pipedatastring})
        Else
            databundle.Add({titlestring, outputtitle})
            databundle.Add({pipedatastring, outputdatastring})
        End If
        tooltipstring = ToHTMLTable(databundle, "", "style=""background-color: AliceBlue; width:100%""", "style=""vertical-align: top;""")

        Return tooltipstring
    End Function

    ''' <summary>
    ''' Sets every pipe's begin and end elevations from its junctions, as the solver set-up does,
    ''' so pipes that are joined carry the junction elevations.
    ''' </summary>
    Friend Sub ResetPipeElevationsToJcts()
        Dim i As Integer
        For i = 1 To MaxPipeIndex
            PipeObj(i).SetEndElevationsToJcts()
        Next i
    End Sub

End Module
