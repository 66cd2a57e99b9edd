Imports System.Math


Partial Friend Class CJctCommon

    'making the absolute value of this array the pipe number and the sign of this array indicating
    'the flow direction
    ' = 0     ... flow out of pipe
    ' = 1     ... flow in  of pipe

    'values are set.  Since this code doesn't know anthing about units, it simply stores this text

    ' = 1 ... for a junction with a pump
    ' = 2 ... for a junction with a control value

    'variable becomes the name of the pipe that closed this node.

    ' = 1 ... show the entire object name
    ' = 2 ... show everything after an intelligent break
    ' = 3 ... show both label and name
    ' = 4 ... do not change the label

    'MULTPLE COST VARIABLES



    ' = 1 ... for a junction with a pump
    ' = 2 ... for a junction with a control value


    ''' <summary>
    ''' Removes the first entry equal to DBDesc from the cost list, or from the energy-cost list
    ''' when IsEnergyCost is set. The last entry is moved into the freed slot, so list order is not
    ''' kept. Lists are 1-based and element 0 is unused. A name not in the list leaves the list
    ''' unchanged.
    ''' </summary>
    Public Sub RemoveCostDB(ByRef DBDesc As String, Optional ByRef IsEnergyCost As Boolean = False)

        '--------------------------------------------------------------------------------------
        'used to remove a cost data base from the list
        '--------------------------------------------------------------------------------------

        Dim i As Integer
        Dim Index As Integer

        If IsEnergyCost = False Then
            Index = 0
            For i = 1 To mvarNumCostDBsUsed
                If mvarCostDBDesc(i) = DBDesc Then
                    Index = i
                    Exit For
                End If
            Next i

            If Index > 0 Then
                mvarCostDBDesc(Index) = mvarCostDBDesc(mvarNumCostDBsUsed)
                mvarNumCostDBsUsed = mvarNumCostDBsUsed - 1
                ' Shrinks the array to the new count; once the last entry is removed only element
                ' 0 remains.
                ReDim Preserve mvarCostDBDesc(mvarNumCostDBsUsed)

            End If
        Else
            Index = 0
            For i = 1 To mvarNumEnergyCostDBsUsed
                If mvarEnergyCostDBDesc(i) = DBDesc Then
                    Index = i
                    Exit For
                End If
            Next i

            If Index > 0 Then
                mvarEnergyCostDBDesc(Index) = mvarEnergyCostDBDesc(mvarNumEnergyCostDBsUsed)
                mvarNumEnergyCostDBsUsed = mvarNumEnergyCostDBsUsed - 1
                ReDim Preserve mvarEnergyCostDBDesc(mvarNumEnergyCostDBsUsed)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns ground when elevation, properties and connections are all complete. Exit and
    ''' possible exit are only returned when AllowExtendedResults is true; anything else is not
    ''' defined. Defined is refreshed from the result on every call.
    ''' </summary>
    Public Function IsJctDefined(ByRef AllowExtendedResults As Boolean, Optional ByRef UpdateTheCheckList As Boolean = True) As Integer
        'Returns true if all required entries are defined
        'if it is, it includes it in the criteria check list

        'Also, makes sure that each connected pipe is defined

        'VERY IMPORTANT:   Makes sure that the open condition criteria is obeyed


        If EXE_Mode Then On Error Resume Next
        ' Each flag is -1 when its part is complete and 0 when not. D1 is the elevation, D2 the
        ' internal type's properties and PipeStatus the pipe connections.
        Dim D1, D2 As Integer

        'If required values are
        'listed as a 0, then they are undefined.  If they are one,
        'then they are defined by the user

        Dim i As Integer
        Dim PipeStatus As Integer


        'reset the default values
        D1 = -1
        D2 = -1

        PipeStatus = -1

        ' The local property list is rebuilt on each call. Slot 1 is Elevation, which counts as
        ' undefined while the elevation units are "None".
        mvarNumPropDefs = 1   'One additional property for the total pipe property
        ReDim mvarPropDefString(mvarNumPropDefs)
        ReDim mvarPropDefStatus(mvarNumPropDefs)
        If Not mvarInternalType Is Nothing Then mvarInternalType.GetPropertyDefinedString(-2, 0, False, "")

        mvarPropDefString(mvarNumPropDefs) = "Elevation"
        If mvarElevationUnits = "None" Then
            D1 = 0
            mvarPropDefStatus(mvarNumPropDefs) = 0
        Else 'required value
            mvarPropDefStatus(mvarNumPropDefs) = 1
        End If

        If Not mvarInternalType Is Nothing Then

            PipeStatus = mvarInternalType.JctConnectionsOK(Me)
            D2 = mvarInternalType.JctPropertiesOK(Me, AllowExtendedResults)

        Else
            ' Without an internal type, properties and connections both count as incomplete, so
            ' the result is not defined.
            D2 = 0
            PipeStatus = 0
        End If


        If D1 = -1 And D2 = -1 And PipeStatus = -1 Then
            i = COMMON.IsJctDefinedEnum.IsJctDefinedground
        ElseIf D1 = -1 And D2 = -1 And PipeStatus = 0 And AllowExtendedResults Then
            i = COMMON.IsJctDefinedEnum.IsJctDefinedexit
        ElseIf D2 = -1 And AllowExtendedResults Then
            i = COMMON.IsJctDefinedEnum.IsJctDefinedpossibleexit
        Else
            i = COMMON.IsJctDefinedEnum.IsJctDefinednotdefined
        End If

        'The following statement ensures that the criteria check list is updated
        If Not (Defined) = i And UpdateTheCheckList Then
            If i = COMMON.IsJctDefinedEnum.IsJctDefinedgeometryerror Then 'the pipe length was redefined to be 0
                COMPDATA.SetModelDefinedStatus(COMMON.CheckListItems.CheckListPipeLengths, True)
            ElseIf i = COMMON.IsJctDefinedEnum.IsJctDefinednotdefined Then 'this junction was undefined anyway
                COMPDATA.SetModelDefinedStatus(COMMON.CheckListItems.CheckListPipeLengths, False)
            End If

            GraphicsChange = True

        End If

        Defined = (i <> COMMON.objStatusEnum.objStatusUndefined)

        'update label if needed
        If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
            ' The label is refreshed only when object status is shown and the junction has a
            ' workspace label.
            If WSLabelIndex > 0 Then
                UpdateWorkspaceLabels(WSLabelIndex)
            End If
        End If

        IsJctDefined = i

    End Function

    Public Function JctSupportsSpecialConditions() As Boolean

        Return mvarInternalType.JctSupportsSpecialCondition()

    End Function

    Public Function JctSupportsTransientDataInOutfile() As Boolean

        '--------------------------------------------------------------------------------------
        'returns true if this object supports transient data in the transient outfile
        '--------------------------------------------------------------------------------------



    End Function

    ''' <summary>
    ''' Walks one list made of this junction's own entries followed by those of the internal type. A
    ''' negative PrevLineNumber asks for a count. Zero or a positive line asks for the next entry
    ''' after that line, and on return PrevLineNumber holds the line found. ReturnStatus 0 selects
    ''' undefined entries, 1 defined entries and 2 both.
    ''' </summary>
    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)


        If EXE_Mode Then On Error Resume Next

        'if the PrevLineNumber is negative, our default, then return the number of variables to set up this forms
        'otherwise, return the variable requested.

        Dim i As Integer
        Dim StartIndex As Integer
        Dim TotalDefinedCount As Integer

        If PrevLineNumber < 0 Then
            StartIndex = 1
        Else
            StartIndex = PrevLineNumber + 1
        End If

        TotalDefinedCount = 0
        For i = StartIndex To mvarNumPropDefs

            If mvarPropDefStatus(i) = ReturnStatus Or ReturnStatus = 2 Then
                'user want both defined and undefined

                If PrevLineNumber < 0 Then
                    TotalDefinedCount = TotalDefinedCount + 1
                Else
                    If DefinitionOnly Then
                        DefinedString = mvarPropDefString(i)
                    Else
                        If mvarPropDefStatus(i) = 0 Then
                            DefinedString = mvarPropDefString(i) & " = " & "Undefined"
                        Else
                            DefinedString = mvarPropDefString(i) & " = " & "Defined"
                        End If
                    End If

                    PrevLineNumber = i 'return the vector
                    Exit Sub

                End If

            End If

        Next i


        If PrevLineNumber < 0 Then
            mvarInternalType.GetPropertyDefinedString(PrevLineNumber, ReturnStatus, DefinitionOnly, DefinedString)

            ' In count mode the internal type has already written its own result into
            ' PrevLineNumber, and the local count is added on top.
            PrevLineNumber = TotalDefinedCount + PrevLineNumber

            'we will always return a blank string, since all others are know by their checked status
            DefinedString = ""

        Else
            PrevLineNumber = PrevLineNumber - mvarNumPropDefs
            ' A starting line still inside the local range, including 0, maps to 0 so the internal
            ' type starts from its first entry.
            If PrevLineNumber < 0 Then PrevLineNumber = 0

            mvarInternalType.GetPropertyDefinedString(PrevLineNumber, ReturnStatus, DefinitionOnly, DefinedString)

            If PrevLineNumber > 0 Then PrevLineNumber = PrevLineNumber + mvarNumPropDefs

        End If

    End Sub

    ''' <summary>
    ''' Builds the label text from ShowNameNum, then sets the marker text, colour, font and
    ''' position. Any value other than 0 to 3 shows the label text.
    ''' </summary>
    Public Sub UpdateJctLabel(Optional ByRef UpdateLocation As Boolean = True)
        Dim Lab As String
        Dim s As String

        'Shows the label on the screen


        s = ""
        Lab = ""

        'If the programmer has the label option checked then show the index as well
        If Not EXE_Mode Then
            If FORMMenus.TB_DEVELOPER_PRINTINDEXES.Checked Then
                Lab = " (" & JctIndex.ToString & ")"
            End If
        End If

        ' Split first so FirstNameLine and SecondNameLine match the current name for cases 2 and
        ' 3.
        Call SplitJctName()
        Select Case ShowNameNum

            Case 0
                s = ""

            Case 1
                s = Me.JctLabelText & Lab
                If s.Trim = "" Then
                    Stop
                End If

            Case 2
                s = FirstNameLine
                If SecondNameLine.Trim = "" Then
                Else
                    s = s & vbCrLf & SecondNameLine
                End If
            Case 3 'Both
                s = JctLabelText() & Lab
                s = s & vbCrLf & FirstNameLine
                If SecondNameLine.Trim = "" Then

                Else
                    s = s & vbCrLf & SecondNameLine
                End If
            Case Else
                s = Me.JctLabelText & Lab

        End Select

        LabelText = s

        Me.GoJunction.AFTLabel.SCLabelColor = COMPDATA.WorkspacePref.ClosedJctColor
        ' The closed symbol is used for any non-zero special condition when closed symbols are
        ' enabled. The transient and GSC markers below are appended to it in that order.
        If COMPDATA.WorkspacePref.UseClosedSymbols = True Then

            If mvarSpecialCondition > 0 Then
                Me.GoJunction.AFTLabel.SCLabelText = COMPDATA.WorkspacePref.ClosedJctSymbol.ToString.Trim
            Else
                Me.GoJunction.AFTLabel.SCLabelText = ""
            End If

        Else
            Me.GoJunction.AFTLabel.SCLabelText = ""
        End If

        If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH) And TransientDataExists() Then
            If TransientSpecialCondition = 1 Then
                Me.GoJunction.AFTLabel.SCLabelText = Me.GoJunction.AFTLabel.SCLabelText & COMPDATA.WorkspacePref.TransientSpecialConditionSymbol.ToString.Trim
            Else
                Me.GoJunction.AFTLabel.SCLabelText = Me.GoJunction.AFTLabel.SCLabelText & COMPDATA.WorkspacePref.TransientExistsSymbol.ToString.Trim
            End If
        End If

        ' A GSC preference of a single space means no marker.
        If COMPDATA.WorkspacePref.GSCVariable <> " " And IsGSCVariable And FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then

            Me.GoJunction.AFTLabel.SCLabelText = Me.GoJunction.AFTLabel.SCLabelText & COMPDATA.WorkspacePref.GSCVariable.ToString.Trim

        End If

        If COMPDATA.WorkspacePref.GSCGoal <> " " And IsGSCGoal And FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then

            Me.GoJunction.AFTLabel.SCLabelText = Me.GoJunction.AFTLabel.SCLabelText & COMPDATA.WorkspacePref.GSCGoal.ToString.Trim

        End If

        ' No markers are shown without label text.
        If s.Trim = "" Then
            Me.GoJunction.AFTLabel.SCLabelText = ""
        End If

        'Update the absolute location of this label from the new knowledge of the label (if the label text changed)
        Me.GoJunction.AFTLabel.Left = LabelX + Me.GoJunction.Image.Left
        Me.GoJunction.AFTLabel.Top = LabelY + Me.GoJunction.Image.Top

        'update label and image
        If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
            If Defined Then
                Me.GoJunction.AFTLabel.TextColor = COMPDATA.WorkspacePref.JctLabelColor
            Else
                Me.GoJunction.AFTLabel.TextColor = COMPDATA.WorkspacePref.UndefinedColor
            End If
        Else
            Me.GoJunction.AFTLabel.TextColor = COMPDATA.WorkspacePref.JctLabelColor
        End If


        If WSLabelFont Is Nothing Then
            Me.GoJunction.AFTLabel.Font = COMPDATA.WorkspacePref.WkspFont
        Else
            Me.GoJunction.AFTLabel.Font = WSLabelFont
        End If

        ' Alignment to the workspace default position applies only when WSLabelDefaultLocation is
        ' set. Otherwise the offset position set above is kept.
        If WSLabelDefaultLocation Then
            Select Case COMPDATA.WorkspacePref.JctLabelLoc
                Case CCommon.LocationEnum.LocationEnumabove
                    Me.GoJunction.AFTAlignLabel(AFTDiagramAlign.TopCenter)
                Case CCommon.LocationEnum.LocationEnumtopright
                    Me.GoJunction.AFTAlignLabel(AFTDiagramAlign.TopRight)
                Case CCommon.LocationEnum.LocationEnumright
                    Me.GoJunction.AFTAlignLabel(AFTDiagramAlign.Right)
                Case CCommon.LocationEnum.LocationEnumbottomright
                    Me.GoJunction.AFTAlignLabel(AFTDiagramAlign.BottomRight)
                Case CCommon.LocationEnum.LocationEnumbelow
                    Me.GoJunction.AFTAlignLabel(AFTDiagramAlign.BottomCenter)
                Case CCommon.LocationEnum.LocationEnumbottomleft
                    Me.GoJunction.AFTAlignLabel(AFTDiagramAlign.BottomLeft)
                Case CCommon.LocationEnum.LocationEnumleft
                    Me.GoJunction.AFTAlignLabel(AFTDiagramAlign.Left)
                Case CCommon.LocationEnum.LocationEnumtopleft
                    Me.GoJunction.AFTAlignLabel(AFTDiagramAlign.TopLeft)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' The size is a percentage of a 32-pixel square, and -1 means the workspace junction icon size
    ''' is used. Example: 150 percent gives a 48-pixel square. Errors are reported through
    ''' ShowMessage and are not thrown.
    ''' </summary>
    Public Sub UpdateJctImageSize()

        Try

            Dim Center As PointF

            ' Saved before resizing and restored afterwards, so the icon grows or shrinks about
            ' its centre.
            Center = Me.GoJunction.Image.Center

            'Resize the image
            Dim i As Single
            Dim NewLeft As Single
            Dim NewTop As Single
            Dim NewX As Single
            'Determine the new size of the pipe icon
            'The base image size is a square 32 pixels on a side.  To change the
            'scale, simply modify this base.

            'first find the change in the length
            If mvarImageSize = -1 Then

                NewLeft = (COMPDATA.WorkspacePref.JunctionIconSize / 100 * 32 - Me.GoJunction.Image.Width) / 2
                NewX = COMPDATA.WorkspacePref.JunctionIconSize / 100 * 32

            Else
                NewLeft = (mvarImageSize / 100 * 32 - Me.GoJunction.Image.Width) / 2
                NewX = mvarImageSize / 100 * 32
            End If


            'Next move to the left or top by the appropriate amount
            i = Me.GoJunction.Left - NewLeft
            NewTop = Me.GoJunction.Top - NewLeft


            'Now resize everything
            Me.GoJunction.Image.Width = NewX
            Me.GoJunction.Image.Height = NewX

            'then center it
            Me.GoJunction.Image.Center = Center



        Catch ex As Exception
            ShowMessage(ex, Nothing, "")
        End Try
    End Sub

    ''' <summary>
    ''' Splits a long name at the space nearest its middle. The space at or after the middle is used
    ''' when it is at least as close as the one before, so on a tie the first line is the longer
    ''' one. Example: "Main Supply Header" has length 18, middle 9 and spaces at 4 and 11; 9 - 4 = 5
    ''' is not less than 11 - 9 = 2, so the lines are "Main Supply" and "Header". A name with no
    ''' space stays whole on the first line.
    ''' </summary>
    Private Sub SplitJctName()

        Dim str As String
        Dim L As Integer
        Dim sfc As Integer
        Dim sfcp As Integer
        Dim sfcn As Integer
        Dim H As Integer

        'This routine splits the junction name into two lines that
        'closest to the center of the name with preference to the first line

        'Normal cases: small name
        str = mvarName.Trim
        L = str.Length
        ' Names shorter than 11 characters after trimming are never split.
        If L < 11 Then
            FirstNameLine = str
            SecondNameLine = ""
        Else 'Long name

            FirstNameLine = str
            SecondNameLine = ""

            H = L \ 2

            'sfc means the first space character
            sfcp = str.IndexOf(" ", H)
            sfcn = str.LastIndexOf(" ", H)
            If sfcp = -1 And sfcn = -1 Then

            ElseIf H - sfcn >= (Abs(sfcp - H)) Then
                FirstNameLine = str.Substring(0, sfcp)
                SecondNameLine = str.Substring(sfcp + 1)
            Else
                FirstNameLine = str.Substring(0, sfcn)
                SecondNameLine = str.Substring(sfcn + 1)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Always "J" followed by the number. When flow symbols are on, a type 1 junction also gets the
    ''' inflow symbol for positive boundary flow and the outflow symbol for negative flow.
    ''' </summary>
    Function JctLabelText() As String

        '------------------------------------------------------------------------------------
        ' This function returns just the text comprising the label text
        '------------------------------------------------------------------------------------

        If COMPDATA.WorkspacePref.UseFlowSymbols = 0 Then

            JctLabelText = "J" & ToSTR(mvarNumber)

        Else
            If JctType = 1 Then 'Boundary condition
                If mvarInternalType.BoundaryFlow = 0 Then
                    JctLabelText = "J" & ToSTR(mvarNumber)
                ElseIf mvarInternalType.BoundaryFlow > 0 Then
                    JctLabelText = "J" & ToSTR(mvarNumber) & " " & COMPDATA.WorkspacePref.InflowSymbol
                ElseIf mvarInternalType.BoundaryFlow < 0 Then
                    JctLabelText = "J" & ToSTR(mvarNumber) & " " & COMPDATA.WorkspacePref.OutflowSymbol
                End If

            ElseIf JctType = 3 Then 'Safety relief valve


                If mvarInternalType.Flow = 0 Then
                    JctLabelText = "J" & ToSTR(mvarNumber)

                ElseIf mvarInternalType.Position = 0 Then

                    JctLabelText = "J" & ToSTR(mvarNumber)

                Else

                    JctLabelText = "J" & ToSTR(mvarNumber)

                End If

            Else
                JctLabelText = "J" & ToSTR(mvarNumber)
            End If

        End If


    End Function

    Public Function PipeConnectedAt(ByRef PipeTag As Integer) As Integer

        '---------------------------------------------------------------------
        ' Returns the PipeConnectIndex of a pipe connected to this junction and
        ' zero if it is not connected
        '---------------------------------------------------------------------

        Dim KT As Integer

        PipeConnectedAt = 0

        ' Types 7 and 27 use three fixed slots, and a removed pipe leaves its slot at zero. All
        ' three slots are therefore searched whatever the pipe count.
        If JctType = 7 Or JctType = 27 Then
            For KT = 1 To 3
                ' Absolute values are compared because the sign of a stored entry carries flow
                ' direction.
                If Abs(mvarPipeNumber(KT)) = Abs(PipeTag) Then
                    PipeConnectedAt = KT
                    Exit For
                End If
            Next KT
        Else
            For KT = 1 To mvarNumberOfPipes
                If Abs(mvarPipeNumber(KT)) = Abs(PipeTag) Then
                    PipeConnectedAt = KT
                    Exit For
                End If
            Next KT
        End If

    End Function

    Public Function GetPipeConnectIndexFromPipeIndex(ByRef PipeIndex As Integer) As Integer

        Dim i As Integer
        Dim PipesConnectIndex As Integer

        PipesConnectIndex = 0
        For i = 1 To mvarNumberOfPipes
            ' Gives 0 when no slot holds this pipe index.
            If Abs(mvarPipeIndex(i)) = PipeIndex Then
                PipesConnectIndex = i
                Exit For
            End If
        Next i

        GetPipeConnectIndexFromPipeIndex = PipesConnectIndex

    End Function

    ''' <summary>
    ''' The Boolean state is returned as an Integer, so a changed state comes back as -1 and no
    ''' change as 0.
    ''' </summary>
    Public Function RemovePipe(ByRef PipeTag As Integer) As Integer
        'Removes a pipe connected to this junction
        'returns true if is was necessary to change the
        'status of this junction

        If EXE_Mode Then On Error Resume Next

        Dim CJ As Integer
        Dim KT As Integer
        Dim StateChanged As Boolean 'Indicates whether the state of this junction has changed
        Dim NumClosed As Integer
        Dim Located As Boolean
        Dim PipeIndex As Integer
        Dim OpenEndOfPipe As Integer

        RemovePipe = 0


        'Initialize the variables
        StateChanged = False


        'Evaluate the current status of this junction
        '  We only want to remove the pipe if the pipe is
        '  connected to this junction.
        Dim PipesConnectIndex As Integer
        PipesConnectIndex = PipeConnectedAt(PipeTag)
        If PipesConnectIndex = 0 Then
            Exit Function
        End If

        Located = False
        NumClosed = 0
        ' For types 7 and 27 the slot is only zeroed, so the other pipes keep their slots.
        If JctType = 7 Or JctType = 27 Then
            For KT = 1 To 3
                If Abs(mvarPipeNumber(KT)) = Abs(PipeTag) Then
                    PipeIndex = PipeIndexFromTag(Abs(mvarPipeNumber(KT)))

                    If Not PipeObj(PipeIndex) Is Nothing Then
                        'reset the tags associatd with the pipe
                        'The tag on this junction for a tank is either + or - 1
                        StateChanged = StateChanged Or ((PipeObj(PipeIndex).UpdateJctTag(Sign(mvarPipeNumber(KT)), 0, 0, False)))
                    End If

                    mvarPipeNumber(KT) = 0
                    Located = True
                    Exit For
                End If
            Next KT

            'Now decrement the link count as applicable
            If Located Then mvarNumberOfPipes = mvarNumberOfPipes - 1
            ' Clamped so the pipe count never goes below zero.
            If mvarNumberOfPipes < 0 Then mvarNumberOfPipes = 0
        Else


            ' For other types the entries after the removed pipe shift down one slot. The internal
            ' type's per-pipe values are shifted with them so they stay aligned with the slots.
            ' The loop bound is read once, so the final slot ends up zeroed.
            For KT = 1 To mvarNumberOfPipes 'Loop through all the connected pipes

                ' Located stops a second entry with the same tag from also being removed.
                If Abs(mvarPipeNumber(KT)) = Abs(PipeTag) And Not Located Then
                    PipeIndex = PipeIndexFromTag(Abs(mvarPipeNumber(KT)))

                    'Make sure that the pipe index still exists in the current scenario
                    'This will not be true if the pipe was in another scenario
                    If PipeIndex > 0 Then

                        If Not PipeObj(PipeIndex) Is Nothing Then

                            'reset the tags associatd with the pipe
                            StateChanged = StateChanged Or ((PipeObj(PipeIndex).UpdateJctTag(Sign(mvarPipeNumber(KT)), 0, 0, False)))

                        End If
                    End If

                    'Remove this pipe from the junction
                    mvarPipeNumber(KT) = 0
                    mvarPipeIndex(KT) = 0

                    If mvarInternalType.JctHasPipeValues() Then
                        mvarInternalType.ShiftPipeValues(0, KT)
                    End If

                    Located = True

                ElseIf Located Then 'Shift all pipe info down 1

                    mvarPipeNumber(KT - 1) = mvarPipeNumber(KT)

                    mvarPipeIndex(KT - 1) = mvarPipeIndex(KT)

                    If mvarInternalType.JctHasPipeValues() Then
                        mvarInternalType.ShiftPipeValues(KT, KT - 1)
                    End If

                End If

                'For the valve_safety_relief, if the valve is open then one pipe
                'is enough to keep it open, so we need to search for only other
                'clsoed pipes

                If JctType = 1 Then
                    If Abs(mvarPipeNumber(KT)) = Abs(PipeTag) Or mvarPipeNumber(KT) = 0 Then

                    Else
                        'check to see if it is closed closed
                        If Located Then
                            OpenEndOfPipe = mvarPipeIndex(KT - 1)
                        Else
                            OpenEndOfPipe = mvarPipeIndex(KT)
                        End If

                        If OpenEndOfPipe > 0 Then
                            If Not PipeObj(OpenEndOfPipe) Is Nothing Then

                                If Not String.IsNullOrEmpty(PipeObj(OpenEndOfPipe).PipeClosedBy) Then
                                    NumClosed = NumClosed + 1
                                End If

                            End If
                        End If
                    End If
                End If

                If Located Then
                    mvarPipeNumber(KT) = 0
                    mvarPipeIndex(KT) = 0
                End If

            Next KT

            'Now decrement the link count as applicable
            If Located Then mvarNumberOfPipes = mvarNumberOfPipes - 1
            If mvarNumberOfPipes < 0 Then mvarNumberOfPipes = 0

            'If we have a S&RV the and the last connected pipe just closed, then open it
            If NumClosed = mvarNumberOfPipes - 1 And NumClosed > 0 Then
                StateChanged = True
            End If

        End If


        'Evaluate the current status of this junction
        CJ = IsJctDefined(False, False)


        ' A junction closed by a pipe always reports a changed state.
        If JctClosedBy <> "" Then
            StateChanged = True
        End If

        RemovePipe = StateChanged

    End Function

    ''' <summary>
    ''' Renumbers the junction. The tag register, the current scenario and all of its child
    ''' scenarios are changed to vdata, and mvarNumber is set last.
    ''' </summary>
    Public Sub UpdateTagOnly(vdata As Integer)


        'The variable below, Call command stores the current scenario index and
        ''Set the reference to this junction.  This junction must exist in the default
        ''(first) scenario, but may not exist in subsequent scenarios.  If it exists in
        ''subsequent scenarios, we have to search for it.
        If EXE_Mode Then On Error Resume Next
        'Find the first known index
        COMPDATA.JctTagRegister.ChangeTag(0, vdata, COMPDATA.ScenarioMgr.CurrentPathName, JctIndex, JctType)


        COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).ChangeScenarioJctPipe(COMPDATA.objtypesEnum.objtypeJct, 0, vdata, mvarName, JctType)


        'Do the same thing for all the child scenarios
        COMPDATA.ScenarioMgr.ChangeChildrenTags(1, COMPDATA.ScenarioMgr.CurrentPathName, 0, vdata, mvarName, JctType)

        GraphicsChange = True  'for a deleted junction

        UpdateJctLabel()


        mvarNumber = vdata
    End Sub

End Class
