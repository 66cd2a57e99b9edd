Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Friend Class CJctTank

    ''' <summary>
    ''' Empties transient data set Index (0 first transient, 1 second) and gives it time as X and
    ''' no units for Y; TerminateObject drops the set.
    ''' </summary>
    Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False)
        If TerminateObject Then
            If mvarTransientData IsNot Nothing Then mvarTransientData(Index) = Nothing
            Exit Sub
        End If
        If mvarTransientData Is Nothing Then ReDim mvarTransientData(1)
        If mvarTransientData(Index) Is Nothing Then mvarTransientData(Index) = New CRawDataSet
        With mvarTransientData(Index)
            .ClearAllXYData()
            .ResetNumYGroups(1)
            .XUnits = ParameterData.PreferredUnits(ParameterList.TimeParm)
            .YUnits(1) = "None"
        End With
    End Sub

    ''' <summary>Adds one point (time and value) to transient data set Index.</summary>
    Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)
        Dim count As Integer
        If EXE_Mode Then On Error Resume Next
        count = mvarTransientData(Index).AddXYData(Time, Trans, 1, -2, False)
    End Sub

    ''' <summary>Empties the tank volume curve (TerminateObject drops it).</summary>
    Public Sub ClearAllTankVolumeData(Optional ByRef TerminateObject As Boolean = False)
        If TerminateObject Then
            mvarTankVolumeData = Nothing
        Else
            If mvarTankVolumeData Is Nothing Then mvarTankVolumeData = New CRawDataSet
            mvarTankVolumeData.ClearAllXYData()
        End If
    End Sub

    ''' <summary>Unselects every model data parameter of the tank.</summary>
    Public Sub ClearAllJctTypeMDParams()
        If EXE_Mode Then On Error Resume Next
        mvarNumMDParameters = 0
        ReDim mvarMDParameters(1)
    End Sub

    ''' <summary>The common parameters (NumBefore and NumAfter entries of CommonArray from index 1) with the
    ''' tank's pressure and temperature between them, as the other junction types insert theirs.</summary>
    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
        Dim LoopCnt As Integer
        If EXE_Mode Then On Error Resume Next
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
        If EXE_Mode Then On Error Resume Next
        Dim idx As Integer
        With LocalGrid
            Select Case ParamNum
                Case ModelKeys.iJCT_TYPE_FLUID
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Fluid" & vbCrLf & "Name"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case ModelKeys.iJCT_TYPE_SPRES
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Pressure"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Pressure" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case ModelKeys.iJCT_TYPE_TEMP
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Temperature"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Temperature" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case ModelKeys.iJCT_TYPE_BALENG
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Balance" & vbCrLf & "Energy"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case ModelKeys.iJCT_TYPE_BALCON
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Balance" & vbCrLf & "Concentration"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case ModelKeys.iJCT_TYPE_PIPE_K
                    ' One column per pipe slot, as many as FillJctTypeMDGrid fills.
                    For idx = 1 To mvarMaxNumPipes
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "(Pipe #" & ToSTR(idx) & ")" & vbCrLf & "K In, K Out"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    Next
                Case ModelKeys.iJCT_TYPE_TRANS_MODEL
                    If XTSEnabled Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Transient" & vbCrLf & "Model"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case ModelKeys.iJCT_TYPE_FSTTRANSOUTFLOW
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "First Transient" & vbCrLf & "Data"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case ModelKeys.iJCT_TYPE_SNDTRANSQIN
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Second Transient" & vbCrLf & "Data"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case ModelKeys.iJCT_TYPE_TRANSPCTDEPEND
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Absolute" & vbCrLf & "Transient Data"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case ModelKeys.iJCT_TYPE_TRANSCONDSPCL
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Transient" & vbCrLf & "Special Condition"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case ModelKeys.iJCT_TYPE_REPEAT_TRANSIENT
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Repeat" & vbCrLf & "Transient"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case ModelKeys.iJCT_TYPE_TRANSTIMEISABS
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Transient" & vbCrLf & "Start"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case ModelKeys.iJCT_TYPE_EVENT_1
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "First" & vbCrLf & "Event"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case ModelKeys.iJCT_TYPE_EVENT_2
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Second" & vbCrLf & "Event"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case ModelKeys.iJCT_TYPE_COST_OPTIM
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Sizing" & vbCrLf & "Level"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, GridCol, 1, TextAlignEnum.CenterTop)
            End Select
        End With
    End Sub

End Class
