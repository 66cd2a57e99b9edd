' Reads reservoir, spray and tee/wye junction settings from separator-delimited data strings, and
' builds scenario strings for spray, tee/wye and valve junctions by comparing a scenario string
' with its parent. Each Parse routine reads fields in a fixed order, and every Get* call advances
' the shared ByRef IPos, so the order of the calls is the record layout. Moving, adding or
' dropping one read shifts every field after it. Each Build routine walks the scenario string
' (IPos) and the parent string (ParentPos) in lockstep, one field from each per step.
' CompareDataString, CompareVariableDataString and ScenarioMgr.BuildRawDataScenarioData append
' their results to ReturnString in field order.
Imports CodeBase.CODEMOD
Imports CodeBase.COMPDATA
Imports CodeBase.COMPGLOB
Imports CodeBase.READMOD

Partial Module ImpulseImport
#Region "JctType Data Import Routines"
  ''' <summary>
  ''' Fills LocalJctObj.JTank in this order: optional per-pipe loss data, reservoir-wide values, two
  ''' event definitions, then the closing and opening transient data sets. It finishes by fixing the
  ''' tank type and liquid elevation from the junction itself.
  ''' </summary>
  Private Sub ParseJctTypeDataReservoir(ByRef LocalJctObj As CJctCommon, ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer)
    ' When EXE_Mode is set, a runtime error moves on to the next statement instead of propagating,
    ' so reading continues through the remaining fields.
    If EXE_Mode Then On Error Resume Next
    Dim J, nPipes, iTransient As Integer, X As Single, S As String
    With LocalJctObj.JTank
      If Not CustomJctDataOnly Then
        ' Each pipe takes five fields in the order K_In, K_Out, LossType, R_D, PipeDepthElev, so
        ' two pipes consume ten fields. When CustomJctDataOnly is True the whole block is skipped
        ' and the next read expects the depth field.
        For nPipes = 1 To .NumJctTypePipes
          GetSingleData(DataString, IPos, SepType, X, ErrFlag)
          .K_In(nPipes) = X
          GetSingleData(DataString, IPos, SepType, X, ErrFlag)
          .K_Out(nPipes) = X
          GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
          .LossType(nPipes) = J
          GetSingleData(DataString, IPos, SepType, X, ErrFlag)
          .R_D(nPipes) = X
          GetSingleData(DataString, IPos, SepType, X, ErrFlag)
          .PipeDepthElev(nPipes) = X
        Next nPipes
      End If

      ' Consumes the numeric field that comes before DepthUnits. X is overwritten at the next
      ' numeric read, so only the units string of this pair is stored.
      GetSingleData(DataString, IPos, SepType, X, ErrFlag)
      GetStringData(DataString, IPos, SepType, S, ErrFlag)
      .DepthUnits = S
      GetSingleData(DataString, IPos, SepType, X, ErrFlag)
      .SurfacePressure = X
      GetStringData(DataString, IPos, SepType, S, ErrFlag)
      .SurfacePressureUnits = S
      GetSingleData(DataString, IPos, SepType, X, ErrFlag)
      .Density = X
      GetStringData(DataString, IPos, SepType, S, ErrFlag)
      .DensityUnits = S
      GetSingleData(DataString, IPos, SepType, X, ErrFlag)
      .Temperature = X
      GetStringData(DataString, IPos, SepType, S, ErrFlag)
      .TemperatureUnits = S
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .BalanceEnergy = J
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .BalanceConcentration = J
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .UsePipeElevation = J
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .PctDependentValues = J

      ' The transient settings start here. Their layout matches the spray routine from
      ' TransientSpecialCondition through the two transient data sets.
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .TransientSpecialCondition = J
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      ' CBool turns any nonzero integer into True and 0 into False, so a stored 2 also sets
      ' RepeatTransient.
      .RepeatTransient(eEntranceState_Closing) = CBool(J)
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .RepeatTransient(eEntranceState_Opening) = CBool(J)
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .AbsoluteTime = J

      ' Two event definitions follow, indices 0 and 1, each taking eight fields: parameter,
      ' operator, value, units, then two location/object pairs.
      For iTransient = 0 To 1
        GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
        ' The DPS_ raw-data parameter codes are replaced by their MP_ equivalents before storing.
        ' Every other parameter code is kept unchanged.
        If J = DPS_RawDataLink Then
          J = MP_RawDataLink
        ElseIf J = DPS_RawDataInit Then
          J = MP_RawDataInit
        End If
        .EventParameter(iTransient) = J

        GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
        .EventOperator(iTransient) = J
        GetSingleData(DataString, IPos, SepType, X, ErrFlag)
        .EventValue(iTransient) = X
        GetStringData(DataString, IPos, SepType, S, ErrFlag)
        .EventValueUnits(iTransient) = S
        GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
        .EventFirstLocation(iTransient) = J
        GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
        .EventFirstObject(iTransient) = J
        GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
        .EventSecondLocation(iTransient) = J
        GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
        .EventSecondObject(iTransient) = J
      Next iTransient
      ' Each data set is cleared before ParseDataSetData fills it, so it holds only what this
      ' string supplies. Closing is parsed before opening because that is their order in the
      ' string.
      .ClearAllTransientData(eEntranceState_Closing)
      .TransientData(eEntranceState_Closing).ParseDataSetData(DataString, IPos, True)
      .ClearAllTransientData(eEntranceState_Opening)
      .TransientData(eEntranceState_Opening).ParseDataSetData(DataString, IPos, True)
    End With
    ' These assignments run after all reads and override any earlier JTank values. The tank is set
    ' to ITJ_Uniform, and LiquidElevation and its units are copied from the junction's own
    ' Elevation and ElevationUnits.
    With LocalJctObj
      .JTank.TankType = ITJ_Uniform
      .JTank.LiquidElevationUnits = .ElevationUnits
      .JTank.LiquidElevation = .Elevation
    End With

  End Sub

  ''' <summary>
  ''' Builds the spray scenario string from fields 1–9 (field 9 being a counter), a variable-length
  ''' block, fields 11–38, and finally two raw data sets. Every piece is taken from the scenario and
  ''' parent strings together and appended to ReturnString in that order.
  ''' </summary>
  Private Function BuildJctTypeScenarioDataSpray(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, _
              ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, _
              ByRef SepType As Integer, _
              ByRef JctTypeDataSource As datasourceEnum, _
              Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, _
              Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String
    If EXE_Mode Then On Error Resume Next
    Dim i, ScenarioDSNum, ParentDSNum, varStringLength, DSCount, DataType, DataSourceType As Integer
    Dim datasource As datasourceEnum
    Dim DataStringChunk, parentDataStringChunk As String
    Dim ReturnString As String = ""

    ' Fields 1–8 are compared with DataSourceType set to AT_Skip. Field 9 instead goes through
    ' SetCounterFieldInfo first.
    For i = 1 To 9
      Call GetStringData(ScenarioString, IPos, SepType, DataStringChunk, ScenarioDSNum, True)
      Call GetStringData(ParentString, ParentPos, SepType, parentDataStringChunk, ParentDSNum, True)
      If i = 9 Then
        ' SetCounterFieldInfo fills DSCount, DataType and DataSourceType from field 9. Field 9 is
        ' then compared with that DataSourceType, and all three values feed the
        ' CompareVariableDataString call after the loop.
        Call SetCounterFieldInfo(ActionType, ITR1, DSCount, IPos, ScenarioString, DataType, ParentPos, ParentString, SepType, DataStringChunk, parentDataStringChunk, ScenarioDSNum, DataSourceType, AT_Skip)
      Else
        DataSourceType = AT_Skip
      End If
      ' CompareDataString receives ReturnString ByRef and adds the result for this field pair to
      ' it.
      Call CompareDataString(ActionType, ReturnString, DataStringChunk, parentDataStringChunk, datasource, JctTypeDataSource, ScenarioDSNum, ParentDSNum, DataSourceType)
    Next i

    ' The variable block relies on DSCount, DataType and DataSourceType set when the loop reached
    ' i = 9. Changing the loop bounds so that step is missed would leave them unset.
    varStringLength = pcLen_ScenarioJctSpray
    Call CompareVariableDataString(ActionType, ITR1, varStringLength, ITR1, ReturnString, DSCount, IPos, ScenarioString, DataType, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, DataSourceType, False, SOE_Variable)

    ' Fields 11–38 are 28 fixed field pairs, all compared as AT_Data.
    For i = 11 To 38
      Call GetStringData(ScenarioString, IPos, SepType, DataStringChunk, ScenarioDSNum, True)
      Call GetStringData(ParentString, ParentPos, SepType, parentDataStringChunk, ParentDSNum, True)
      Call CompareDataString(ActionType, ReturnString, DataStringChunk, parentDataStringChunk, datasource, JctTypeDataSource, ScenarioDSNum, ParentDSNum, AT_Data)
    Next i


    ' The two transient raw data sets come last, closing before opening as in the parse routines.
    ' Each BuildRawDataScenarioData call advances IPos and ParentPos past its set and returns text
    ' to append.
    varStringLength = 39
    DataStringChunk = ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, datasource, JctTypeDataSource, ScenarioName)
    ReturnString += DataStringChunk
    varStringLength = 40
    DataStringChunk = ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, datasource, JctTypeDataSource, ScenarioName)
    ReturnString += DataStringChunk

    Return (ReturnString)
  End Function

  ''' <summary>
  ''' Fills LocalJctObj.JSpray. Spray, loss, pressure, flow and curve-fit settings come first, then
  ''' area, sparger and exit-pressure values. The same transient and event layout as the reservoir
  ''' routine follows.
  ''' </summary>
  Private Sub ParseJctTypeDataSpray(ByRef LocalJctObj As CJctCommon, ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer)
    If EXE_Mode Then On Error Resume Next

    Dim J, iTransient As Integer, X As Single, S As String
    With LocalJctObj.JSpray
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .SprayType = J
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      ' LossType is capped at 1, so a stored 3 becomes 1. Values of 0 or below are kept unchanged.
      If J > 1 Then J = 1
      .LossType = J
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .PressureType = J
      GetStringData(DataString, IPos, SepType, S, ErrFlag)
      .PressureUnits = S
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .FlowType = J
      GetStringData(DataString, IPos, SepType, S, ErrFlag)
      .FlowUnits = S
      GetSingleData(DataString, IPos, SepType, X, ErrFlag)
      .MaxGraphX = X
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .CurveFitType = J
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .NumCurveFitConsts = J
      ' The count read just before sets how many constants follow. A count of 3 reads
      ' CurveFitConstant(0) to (2), and a count of 0 or less reads none, so the next field is
      ' FlowArea.
      For iTransient = 0 To .NumCurveFitConsts - 1
        GetSingleData(DataString, IPos, SepType, X, ErrFlag)
        .CurveFitConstant(iTransient) = X
      Next iTransient
      GetSingleData(DataString, IPos, SepType, X, ErrFlag)
      .FlowArea = X
      GetStringData(DataString, IPos, SepType, S, ErrFlag)
      .FlowAreaUnits = S
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .SpargerHoles = J
      GetSingleData(DataString, IPos, SepType, X, ErrFlag)
      .LossValue = X
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .ExitPressureType = J
      GetSingleData(DataString, IPos, SepType, X, ErrFlag)
      .ExitPressure = X
      GetStringData(DataString, IPos, SepType, S, ErrFlag)
      .ExitPressureUnits = S

      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .PctDependentValues = J

      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .TransientSpecialCondition = J
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .RepeatTransient(eEntranceState_Closing) = CBool(J)
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .RepeatTransient(eEntranceState_Opening) = CBool(J)
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .AbsoluteTime = J

      ' Two event definitions of eight fields each, with the same DPS_ to MP_ parameter remapping
      ' as the reservoir routine.
      For iTransient = 0 To 1
        GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
        If J = DPS_RawDataLink Then
          J = MP_RawDataLink
        ElseIf J = DPS_RawDataInit Then
          J = MP_RawDataInit
        End If
        .EventParameter(iTransient) = J

        GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
        .EventOperator(iTransient) = J
        GetSingleData(DataString, IPos, SepType, X, ErrFlag)
        .EventValue(iTransient) = X
        GetStringData(DataString, IPos, SepType, S, ErrFlag)
        .EventValueUnits(iTransient) = S
        GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
        .EventFirstLocation(iTransient) = J
        GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
        .EventFirstObject(iTransient) = J
        GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
        .EventSecondLocation(iTransient) = J
        GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
        .EventSecondObject(iTransient) = J
      Next iTransient
      ' Each transient data set is cleared and then parsed, closing first and opening second,
      ' matching the string order.
      .ClearAllTransientData(eEntranceState_Closing)
      .TransientData(eEntranceState_Closing).ParseDataSetData(DataString, IPos, True)
      .ClearAllTransientData(eEntranceState_Opening)
      .TransientData(eEntranceState_Opening).ParseDataSetData(DataString, IPos, True)
    End With

  End Sub

  ''' <summary>
  ''' Builds the tee/wye scenario string from exactly four field pairs. That matches the four
  ''' integers read by ParseJctTypeDataTeeWye.
  ''' </summary>
  Private Function BuildJctTypeScenarioDataTeeWye(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, _
              ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, _
              ByRef SepType As Integer, _
              ByRef JctTypeDataSource As datasourceEnum, _
              Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, _
              Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String
    If EXE_Mode Then On Error Resume Next
    Dim i, ScenarioDSNum, ParentDSNum As Integer
    Dim datasource As datasourceEnum
    Dim DataStringChunk, parentDataStringChunk As String
    Dim ReturnString As String = ""

    For i = 1 To 4
      Call GetStringData(ScenarioString, IPos, SepType, DataStringChunk, ScenarioDSNum, True)
      Call GetStringData(ParentString, ParentPos, SepType, parentDataStringChunk, ParentDSNum, True)
      ' The DataSourceType argument is left out here, so CompareDataString uses its own default
      ' rather than AT_Skip or AT_Data.
      Call CompareDataString(ActionType, ReturnString, DataStringChunk, parentDataStringChunk, datasource, JctTypeDataSource, ScenarioDSNum, ParentDSNum)
    Next i

    Return (ReturnString)
  End Function

  ''' <summary>
  ''' Reads four integers in the order TYType, Angle, Rotation, LossType. The tee/wye record has no
  ''' pipe-dependent or transient data.
  ''' </summary>
  Private Sub ParseJctTypeDataTeeWye(ByRef LocalJctObj As CJctCommon, ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer)
    If EXE_Mode Then On Error Resume Next
    Dim J As Integer
    With LocalJctObj.JTeeWye
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .TYType = J
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .Angle = J
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .Rotation = J
      GetIntegerData(DataString, IPos, SepType, J, ErrFlag)
      .LossType = J
    End With
  End Sub

  ''' <summary>
  ''' Builds the valve scenario string. It follows the spray layout up to the raw data sets, but the
  ''' fixed fields run 11–40 and the raw sets sit at 41–42. Field 43, fields 44–45 and a third raw
  ''' data set at 46 follow.
  ''' </summary>
  Private Function BuildJctTypeScenarioDataValve(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, _
              ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, _
              ByRef SepType As Integer, _
              ByRef JctTypeDataSource As datasourceEnum, _
              Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, _
              Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String
    If EXE_Mode Then On Error Resume Next
    Dim i, ScenarioDSNum, ParentDSNum, varStringLength, DSCount, DataType, DataSourceType As Integer
    Dim datasource As datasourceEnum
    Dim DataStringChunk, parentDataStringChunk As String
    Dim ReturnString As String = ""

    ' As in the spray builder, fields 1–8 use AT_Skip, while field 9 sets DSCount, DataType and
    ' DataSourceType for the variable block.
    For i = 1 To 9
      Call GetStringData(ScenarioString, IPos, SepType, DataStringChunk, ScenarioDSNum, True)
      Call GetStringData(ParentString, ParentPos, SepType, parentDataStringChunk, ParentDSNum, True)
      If i = 9 Then
        Call SetCounterFieldInfo(ActionType, ITR1, DSCount, IPos, ScenarioString, DataType, ParentPos, ParentString, SepType, DataStringChunk, parentDataStringChunk, ScenarioDSNum, DataSourceType, AT_Skip)
      Else
        DataSourceType = AT_Skip
      End If
      Call CompareDataString(ActionType, ReturnString, DataStringChunk, parentDataStringChunk, datasource, JctTypeDataSource, ScenarioDSNum, ParentDSNum, DataSourceType)
    Next i

    varStringLength = pcLen_ScenarioJctValve
    ' pcLen_ScenarioJctValve gives the valve-specific length for the variable block. This call
    ' relies on the values captured at field 9.
    Call CompareVariableDataString(ActionType, ITR1, varStringLength, ITR1, ReturnString, DSCount, IPos, ScenarioString, DataType, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, DataSourceType, False, SOE_Variable)

    ' Fields 11–40 are 30 fixed field pairs compared as AT_Data.
    For i = 11 To 40
      Call GetStringData(ScenarioString, IPos, SepType, DataStringChunk, ScenarioDSNum, True)
      Call GetStringData(ParentString, ParentPos, SepType, parentDataStringChunk, ParentDSNum, True)
      Call CompareDataString(ActionType, ReturnString, DataStringChunk, parentDataStringChunk, datasource, JctTypeDataSource, ScenarioDSNum, ParentDSNum, AT_Data)
    Next i


    varStringLength = 41
    ' First of the two raw data sets that follow field 40. Each call consumes its set from both
    ' strings.
    DataStringChunk = ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, datasource, JctTypeDataSource, ScenarioName)
    ReturnString += DataStringChunk
    varStringLength = 42
    DataStringChunk = ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, datasource, JctTypeDataSource, ScenarioName)
    ReturnString += DataStringChunk

    ' Field 43 and then fields 44–45 are compared as AT_Data with the same body. The reads advance
    ' both positions in step.
    For i = 43 To 43
      Call GetStringData(ScenarioString, IPos, SepType, DataStringChunk, ScenarioDSNum, True)
      Call GetStringData(ParentString, ParentPos, SepType, parentDataStringChunk, ParentDSNum, True)
      Call CompareDataString(ActionType, ReturnString, DataStringChunk, parentDataStringChunk, datasource, JctTypeDataSource, ScenarioDSNum, ParentDSNum, AT_Data)
    Next i

    For i = 44 To 45
      Call GetStringData(ScenarioString, IPos, SepType, DataStringChunk, ScenarioDSNum, True)
      Call GetStringData(ParentString, ParentPos, SepType, parentDataStringChunk, ParentDSNum, True)
      Call CompareDataString(ActionType, ReturnString, DataStringChunk, parentDataStringChunk, datasource, JctTypeDataSource, ScenarioDSNum, ParentDSNum, AT_Data)
    Next i

    varStringLength = 46
    ' A third raw data set follows field 45 and is the last item appended before ReturnString is
    ' returned.
    DataStringChunk = ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, datasource, JctTypeDataSource, ScenarioName)
    ReturnString += DataStringChunk
    Return (ReturnString)
  End Function

#End Region

End Module
