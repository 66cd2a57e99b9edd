' Keeps the tank's two transient data sets, its tank volume curve and its list of model data
' parameters, and writes the grid header columns for those parameters. The transient sets live in
' slots 0 and 1 of one array, which ClearAllTransientData creates and AddTransientData only fills,
' so a slot must be cleared before points are added to it. SetMDDefaults builds the parameter list
' read from index 1 to the stored count, and ClearAllJctTypeMDParams empties it by resetting that
' count. LoadJctTypeMDHeader moves GridCol forward as it writes, so headers for several parameters
' can be laid out one after another.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Friend Class CJctTank

    ''' <summary>
    ''' Empties transient data set Index (0 first transient, 1 second) and gives it time as X and
    ''' no units for Y; TerminateObject drops the set.
    ''' </summary>
    Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False)
        ' Terminating drops only the set at Index; the array and the other slot are kept.
        If TerminateObject Then
            If mvarTransientData IsNot Nothing Then mvarTransientData(Index) = Nothing
            Exit Sub
        End If
        ' Bounds 0 to 1 hold exactly the first and second transient sets, so an Index above 1
        ' fails here.
        If mvarTransientData Is Nothing Then ReDim mvarTransientData(1)
        ' A missing set is created here, so clearing also prepares a new tank for
        ' AddTransientData.
        If mvarTransientData(Index) Is Nothing Then mvarTransientData(Index) = New CRawDataSet
        With mvarTransientData(Index)
            .ClearAllXYData()
            ' The set is cut to a single Y group, the group whose units are set to "None" below.
            .ResetNumYGroups(1)
            .XUnits = ParameterData.PreferredUnits(ParameterList.TimeParm)
            .YUnits(1) = "None"
        End With
    End Sub

    ''' <summary>Adds one point (time and value) to transient data set Index.</summary>
    Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)
        Dim count As Integer
        If EXE_Mode Then On Error Resume Next
        ' The set at Index is not created here, so ClearAllTransientData must have run for that
        ' Index first; in EXE mode an error on this line is skipped and the point is not added.
        count = mvarTransientData(Index).AddXYData(Time, Trans, 1, -2, False)
    End Sub

    ''' <summary>Empties the tank volume curve (TerminateObject drops it).</summary>
    Public Sub ClearAllTankVolumeData(Optional ByRef TerminateObject As Boolean = False)
        If TerminateObject Then
            mvarTankVolumeData = Nothing
        Else
            ' On the clearing path the curve object always exists afterwards, even if it was
            ' dropped before.
            If mvarTankVolumeData Is Nothing Then mvarTankVolumeData = New CRawDataSet
            mvarTankVolumeData.ClearAllXYData()
        End If
    End Sub

    ''' <summary>Unselects every model data parameter of the tank.</summary>
    Public Sub ClearAllJctTypeMDParams()
        If EXE_Mode Then On Error Resume Next
        ' The count of zero marks the list as empty; readers loop from 1 to this count.
        mvarNumMDParameters = 0
        ' The array keeps bounds 0 to 1 rather than being freed, so an indexed read of it does not
        ' fail.
        ReDim mvarMDParameters(1)
    End Sub

    ''' <summary>The common parameters (NumBefore and NumAfter entries of CommonArray from index 1) with the
    ''' tank's pressure and temperature between them, as the other junction types insert theirs.</summary>
    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
        Dim LoopCnt As Integer
        If EXE_Mode Then On Error Resume Next
        ' Two slots are reserved for pressure and temperature. For example, NumBefore 3 and
        ' NumAfter 2 give 7 entries: 1 to 3 from CommonArray(1 to 3), 4 pressure, 5 temperature, 6
        ' and 7 from CommonArray(4 and 5). Index 0 is not filled.
        mvarNumMDParameters = NumBefore + 2 + NumAfter
        ReDim mvarMDParameters(mvarNumMDParameters)
        For LoopCnt = 1 To NumBefore
            mvarMDParameters(LoopCnt) = CommonArray(LoopCnt)
        Next LoopCnt
        mvarMDParameters(NumBefore + 1) = ModelKeys.iJCT_TYPE_SPRES
        mvarMDParameters(NumBefore + 2) = ModelKeys.iJCT_TYPE_TEMP
        For LoopCnt = 1 To NumAfter
            mvarMDParameters(NumBefore + 2 + LoopCnt) = CommonArray(NumBefore + LoopCnt)
        Next LoopCnt
    End Sub

    ''' <summary>
    ''' Writes the header of the columns FillJctTypeMDGrid fills for the setting ParamNum into the grid's
    ''' current row, from the column after GridCol; GridCol comes back as the last column written. A
    ''' setting that fills no cell (the cost database) adds no column.
    ''' </summary>
    Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)
        ' GridCol is passed by reference into AddMDHeaderColumn, so it moves on by one for each
        ' column written.
        If EXE_Mode Then On Error Resume Next
        Dim idx As Integer
        With LocalGrid
            ' A ParamNum not listed below writes nothing and leaves GridCol unchanged.
            Select Case ParamNum
                Case ModelKeys.iJCT_TYPE_FLUID
                    AddMDHeaderColumn(LocalGrid, GridCol, "Fluid" & vbCrLf & "Name", TextAlignEnum.LeftBottom)
                Case ModelKeys.iJCT_TYPE_SPRES
                    AddMDHeaderColumn(LocalGrid, GridCol, "Pressure", TextAlignEnum.RightBottom)
                    AddMDHeaderColumn(LocalGrid, GridCol, "Pressure" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
                Case ModelKeys.iJCT_TYPE_TEMP
                    AddMDHeaderColumn(LocalGrid, GridCol, "Temperature", TextAlignEnum.RightBottom)
                    AddMDHeaderColumn(LocalGrid, GridCol, "Temperature" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
                Case ModelKeys.iJCT_TYPE_BALENG
                    AddMDHeaderColumn(LocalGrid, GridCol, "Balance" & vbCrLf & "Energy", TextAlignEnum.CenterBottom)
                Case ModelKeys.iJCT_TYPE_BALCON
                    AddMDHeaderColumn(LocalGrid, GridCol, "Balance" & vbCrLf & "Concentration", TextAlignEnum.CenterBottom)
                Case ModelKeys.iJCT_TYPE_PIPE_K
                    ' One column per pipe slot, as many as FillJctTypeMDGrid fills.
                    For idx = 1 To mvarMaxNumPipes
                        AddMDHeaderColumn(LocalGrid, GridCol, "(Pipe #" & ToSTR(idx) & ")" & vbCrLf & "K In, K Out", TextAlignEnum.LeftBottom)
                    Next
                Case ModelKeys.iJCT_TYPE_TRANS_MODEL
                    ' This column depends on XTSEnabled, while the other transient columns below
                    ' depend on ShowTransientFeatures.
                    If XTSEnabled Then
                        AddMDHeaderColumn(LocalGrid, GridCol, "Transient" & vbCrLf & "Model", TextAlignEnum.LeftBottom)
                    End If
                Case ModelKeys.iJCT_TYPE_FSTTRANSOUTFLOW
                    ' When transient features are hidden, this and the following transient cases
                    ' add no column.
                    If ShowTransientFeatures() Then
                        AddMDHeaderColumn(LocalGrid, GridCol, "First Transient" & vbCrLf & "Data", TextAlignEnum.RightBottom)
                    End If
                Case ModelKeys.iJCT_TYPE_SNDTRANSQIN
                    If ShowTransientFeatures() Then
                        AddMDHeaderColumn(LocalGrid, GridCol, "Second Transient" & vbCrLf & "Data", TextAlignEnum.RightBottom)
                    End If
                Case ModelKeys.iJCT_TYPE_TRANSPCTDEPEND
                    If ShowTransientFeatures() Then
                        AddMDHeaderColumn(LocalGrid, GridCol, "Absolute" & vbCrLf & "Transient Data", TextAlignEnum.RightBottom)
                    End If
                Case ModelKeys.iJCT_TYPE_TRANSCONDSPCL
                    If ShowTransientFeatures() Then
                        AddMDHeaderColumn(LocalGrid, GridCol, "Transient" & vbCrLf & "Special Condition", TextAlignEnum.RightBottom)
                    End If
                Case ModelKeys.iJCT_TYPE_REPEAT_TRANSIENT
                    If ShowTransientFeatures() Then
                        AddMDHeaderColumn(LocalGrid, GridCol, "Repeat" & vbCrLf & "Transient", TextAlignEnum.RightBottom)
                    End If
                Case ModelKeys.iJCT_TYPE_TRANSTIMEISABS
                    If ShowTransientFeatures() Then
                        AddMDHeaderColumn(LocalGrid, GridCol, "Transient" & vbCrLf & "Start", TextAlignEnum.RightBottom)
                    End If
                Case ModelKeys.iJCT_TYPE_EVENT_1
                    If ShowTransientFeatures() Then
                        AddMDHeaderColumn(LocalGrid, GridCol, "First" & vbCrLf & "Event", TextAlignEnum.RightBottom)
                    End If
                Case ModelKeys.iJCT_TYPE_EVENT_2
                    If ShowTransientFeatures() Then
                        AddMDHeaderColumn(LocalGrid, GridCol, "Second" & vbCrLf & "Event", TextAlignEnum.RightBottom)
                    End If
                Case ModelKeys.iJCT_TYPE_COST_OPTIM
                    AddMDHeaderColumn(LocalGrid, GridCol, "Sizing" & vbCrLf & "Level", TextAlignEnum.CenterBottom)
            End Select
        End With
    End Sub

End Class
