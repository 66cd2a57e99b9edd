' Serializes the tank junction's type data to one comma-separated string, reads it back, and
' merges scenario strings against a parent string. InitializeJctType sizes the per-pipe arrays
' from mvarMaxNumPipes and the two-slot event and transient arrays, so it must run before
' BuildJctTypeData or ParseJctTypeData index them. The writer and reader walk the same fields in
' the same order, and the reader advances a shared IPos cursor through the string.
' BuildJctTypeScenarioData counts the same fields as NUM_TANK_FIELDS plus 2 cost fields and 21
' transient fields. CopyJctTypeFrom chains the writer and the reader, borrowing the other tank's
' pipe count for the per-pipe block.
Option Strict Off
Option Explicit On

Imports System.Text

' The tank's part of a junction's model line, which CJctCommon reaches late bound: the constructor
' values, InitializeJctType, BuildJctTypeData, ParseJctTypeData and BuildJctTypeScenarioData. The
' field order is the one these routines share; it follows CJctBranch (per-pipe block, the type's own
' fields, cost fields, transient fields, data sets).
Partial Friend Class CJctTank

    ' Junction type number of the tank (GlobalMod.JunctionTypeEnum.TANK).
    Private Const TANK_JUNCTION As Integer = 2
    ' Number of type fields written after the per-pipe block (DepthUnits through TankDensity).
    Private Const NUM_TANK_FIELDS As Integer = 34

    ''' <summary>
    ''' Runs once from New and sets the name, pipe limit and version that InitializeJctType and
    ''' CopyJctTypeFrom read later.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        JctTypeName = JunctionTypeText(TANK_JUNCTION)
        ' Fixes the per-pipe array size used by InitializeJctType, as for the branch.
        mvarMaxNumPipes = 25
        mvarNumMDParameters = 0
        ' CopyJctTypeFrom passes this value as DataStringVersion when it parses a copied string.
        JctTypeVerNum = 1

    End Sub
    Public Sub New()
        MyBase.New()
        ' Runs after MyBase.New, so these fields are set on top of whatever the base constructor
        ' leaves.
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' JctName and MaxNumPipes are outputs. Sizes the per-pipe, event and transient arrays and sets
    ''' a new tank's values.
    ''' </summary>
    Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)
        Dim LoopCnt As Integer
        ' In EXE mode a failing statement is skipped and the rest of the setup still runs, so a
        ' later field can be set while an earlier one was not.
        If EXE_Mode Then On Error Resume Next

        JctName = JctTypeName
        MaxNumPipes = mvarMaxNumPipes
        SpcCond = 0

        ' Bounds of mvarMaxNumPipes give indexes 0 to 25, but the read and write loops use 1 to
        ' NumJctTypePipes, so index 0 is never written out. A NumJctTypePipes above
        ' mvarMaxNumPipes would index past these arrays.
        ReDim mvarK_In(mvarMaxNumPipes), mvarK_Out(mvarMaxNumPipes), mvarLossType(mvarMaxNumPipes), mvarR_D(mvarMaxNumPipes)
        ReDim mvarPipeDepthElev(mvarMaxNumPipes), mvarPipeDepthFt(mvarMaxNumPipes), mvarPipeElevFt(mvarMaxNumPipes)
        ReDim mvarResistanceIn(mvarMaxNumPipes), mvarResistanceOut(mvarMaxNumPipes)
        ReDim mvarDataOrigin(0), mvarDataOriginDisplay(0)

        ' Upper bound 1 gives two slots, 0 and 1, which match the LoopCnt 0 To 1 loops in the
        ' writer and the reader.
        ReDim mvarTransientData(1)
        ReDim mvarRepeatTransient(1)
        ReDim mvarEventParameter(1), mvarEventOperator(1), mvarEventValue(1), mvarEventValueUnits(1)
        ReDim mvarEventFirstLocation(1), mvarEventFirstObject(1), mvarEventSecondLocation(1), mvarEventSecondObject(1)
        ReDim mvarEventFirstObjectIndex(1), mvarEventSecondObjectIndex(1)

        ' Every unit string starts as "None", and BuildJctTypeData writes exactly that text until
        ' the units are set.
        DepthUnits = "None"
        SurfacePressureUnits = "None"
        DensityUnits = "None"
        TemperatureUnits = "None"
        LiquidElevationUnits = "None"
        TankElevationBottomUnits = "None"
        TankHeightUnits = "None"
        PressureMaxUnits = "None"
        PressureMinUnits = "None"
        TankAreaUnits = "None"
        TankVolume_Constant_Units = "None"
        FluidName = "None"
        TransientModel = Transient_None

        ' The volume data set must exist before BuildJctTypeData calls BuildDataSetData on it, and
        ' it is cleared right after it is created.
        mvarTankVolumeData = New CRawDataSet
        ClearAllTankVolumeData()

        For LoopCnt = 0 To 1
            mvarTransientData(LoopCnt) = New CRawDataSet
            With mvarTransientData(LoopCnt)
                ' Each transient set gets one Y group with unitless Y, and its X units are taken
                ' from the preferred units table.
                .ResetNumYGroups(1)
                .XUnits = ParameterData.PreferredUnits(24)
                .set_YUnits(1, "None")
            End With
            ' -1 marks an event field as undefined.
            mvarEventParameter(LoopCnt) = -1
            mvarEventOperator(LoopCnt) = -1
            mvarEventValueUnits(LoopCnt) = "None"
            mvarEventFirstLocation(LoopCnt) = -1
            mvarEventFirstObject(LoopCnt) = -1
            mvarEventSecondLocation(LoopCnt) = -1
            mvarEventSecondObject(LoopCnt) = -1
        Next LoopCnt
        ' With both repeat flags and the transient flags at zero, a new tank writes zeros in the
        ' 21 transient fields apart from the -1 event markers.
        PctDependentValues = 0
        TransientSpecialCondition = 0
        mvarRepeatTransient(0) = 0
        mvarRepeatTransient(1) = 0
        AbsoluteTime = 0
        mvarOptimizeFlag = 0
        ' "NA" passes through RemoveFluidComma like any cost description.
        JctCostDBDesc = "NA"

        ' Capability flags for the common junction code: the tank has per-pipe values, events,
        ' cost and transient data, but keeps transient data out of the output file and has no
        ' reference pressure.
        JctHasPipeValues = True
        JctHasRestrictedArea = False
        JctHasConstraints = False
        JctHasEvents = True
        JctHasCostData = True
        JctSupportsSpecialCondition = True
        JctSupportsTransientData = True
        JctSupportsTransientDataInOutfile = False
        JctSupportsReferencePressure = False
        JctDirectionalType = False
        NumTransientOutput = 0
        NumTransientDataTypes = 0
    End Sub

    ''' <summary>
    ''' Every field is written with a leading comma. With CustomJctDataOnly only the tank's own
    ''' fields are written, with no per-pipe, cost, transient or volume data. ParseJctTypeData must
    ''' be called with the same flag.
    ''' </summary>
    Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String

        Dim LoopCnt As Integer
        Dim SB As New StringBuilder()

        If EXE_Mode Then On Error Resume Next

        SB.Append("")
        If Not CustomJctDataOnly Then
            ' Five fields per pipe. For example, 3 pipes give 15 fields before DepthUnits, and
            ' ParseJctTypeData must loop over the same count to stay aligned.
            For LoopCnt = 1 To NumJctTypePipes
                SB.Append("," & CDecimalWrite(ToSTR(mvarK_In(LoopCnt))))
                SB.Append("," & CDecimalWrite(ToSTR(mvarK_Out(LoopCnt))))
                SB.Append("," & CDecimalWrite(ToSTR(mvarLossType(LoopCnt))))
                SB.Append("," & CDecimalWrite(ToSTR(mvarR_D(LoopCnt))))
                SB.Append("," & CDecimalWrite(ToSTR(mvarPipeDepthElev(LoopCnt))))
            Next LoopCnt
        End If
        ' NUM_TANK_FIELDS fields.
        SB.Append("," & DepthUnits.Trim())
        ' Numbers pass through ToSTR and CDecimalWrite, and unit strings are trimmed, so
        ' surrounding spaces are not kept through a write and read.
        SB.Append("," & CDecimalWrite(ToSTR(SurfacePressure)))
        SB.Append("," & SurfacePressureUnits.Trim())
        SB.Append("," & CDecimalWrite(ToSTR(Density)))
        SB.Append("," & DensityUnits.Trim())
        SB.Append("," & CDecimalWrite(ToSTR(Temperature)))
        SB.Append("," & TemperatureUnits.Trim())
        SB.Append("," & CDecimalWrite(ToSTR(BalanceEnergy)))
        SB.Append("," & CDecimalWrite(ToSTR(BalanceConcentration)))
        SB.Append("," & CDecimalWrite(ToSTR(UsePipeElevation)))
        SB.Append("," & CDecimalWrite(ToSTR(TankType)))
        SB.Append("," & CDecimalWrite(ToSTR(LiquidSurfaceType)))
        SB.Append("," & CDecimalWrite(ToSTR(LiquidElevation)))
        SB.Append("," & LiquidElevationUnits.Trim())
        SB.Append("," & CDecimalWrite(ToSTR(KnownParametersInitially)))
        SB.Append("," & CDecimalWrite(ToSTR(TankElevationBottom)))
        SB.Append("," & TankElevationBottomUnits.Trim())
        SB.Append("," & CDecimalWrite(ToSTR(TankHeight)))
        SB.Append("," & TankHeightUnits.Trim())
        SB.Append("," & CDecimalWrite(ToSTR(UseTankVolumeData)))
        SB.Append("," & CDecimalWrite(ToSTR(PolytropicConstant)))
        SB.Append("," & CDecimalWrite(ToSTR(PressureMax)))
        SB.Append("," & PressureMaxUnits.Trim())
        SB.Append("," & CDecimalWrite(ToSTR(PressureMin)))
        SB.Append("," & PressureMinUnits.Trim())
        SB.Append("," & CDecimalWrite(ToSTR(TankArea)))
        SB.Append("," & TankAreaUnits.Trim())
        SB.Append("," & CDecimalWrite(ToSTR(HeatType)))
        SB.Append("," & CDecimalWrite(ToSTR(TankVolume_Constant)))
        SB.Append("," & TankVolume_Constant_Units.Trim())
        ' The Boolean is written as an integer. In VB CInt(True) is -1, and the reader turns any
        ' nonzero value back into True.
        SB.Append("," & CDecimalWrite(ToSTR(CInt(FiniteTankThermodynamics))))
        SB.Append("," & CDecimalWrite(ToSTR(TransientModel)))
        ' FluidName goes through RemoveFluidComma here and AddFluidComma in ParseJctTypeData. The
        ' two must stay paired, because a raw comma would shift every later field.
        SB.Append("," & RemoveFluidComma(FluidName))
        SB.Append("," & CDecimalWrite(ToSTR(TankDensity)))
        ' Exactly two cost fields; BuildJctTypeScenarioData adds 2 to its count for them.
        If Not CustomJctDataOnly Then
            SB.Append("," & CDecimalWrite(ToSTR(mvarOptimizeFlag)))
            SB.Append("," & RemoveFluidComma(JctCostDBDesc))
            ' 21 transient fields: percent flag, special condition, two repeat flags, initiation
            ' mode and 2 x 8 event fields; then the two transient data sets and the volume data.
            SB.Append("," & CDecimalWrite(ToSTR(PctDependentValues)))
            ' The count is 1 + 1 + 2 + 1 = 5 before the loop, plus 2 × 8 inside it, giving 21.
            SB.Append("," & CDecimalWrite(ToSTR(TransientSpecialCondition)))
            SB.Append("," & CDecimalWrite(ToSTR(mvarRepeatTransient(0))))
            SB.Append("," & CDecimalWrite(ToSTR(mvarRepeatTransient(1))))
            SB.Append("," & CDecimalWrite(ToSTR(AbsoluteTime)))
            For LoopCnt = 0 To 1
                SB.Append("," & CDecimalWrite(ToSTR(mvarEventParameter(LoopCnt))))
                SB.Append("," & CDecimalWrite(ToSTR(mvarEventOperator(LoopCnt))))
                SB.Append("," & CDecimalWrite(ToSTR(mvarEventValue(LoopCnt))))
                SB.Append("," & mvarEventValueUnits(LoopCnt).Trim())
                SB.Append("," & CDecimalWrite(ToSTR(mvarEventFirstLocation(LoopCnt))))
                SB.Append("," & CDecimalWrite(ToSTR(mvarEventFirstObject(LoopCnt))))
                SB.Append("," & CDecimalWrite(ToSTR(mvarEventSecondLocation(LoopCnt))))
                SB.Append("," & CDecimalWrite(ToSTR(mvarEventSecondObject(LoopCnt))))
            Next LoopCnt
            ' Each data set writes its own variable-length block. The scenario merge reads these
            ' through BuildRawDataScenarioData instead of counting fields.
            SB.Append("," & mvarTransientData(0).BuildDataSetData())
            SB.Append("," & mvarTransientData(1).BuildDataSetData())
            SB.Append("," & mvarTankVolumeData.BuildDataSetData())
        End If
        ' The string begins with a comma, because every field, including the first, is written
        ' with one in front.
        Return SB.ToString

    End Function

    ''' <summary>Reads the fields in the order BuildJctTypeData writes them.</summary>
    Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0)
        If EXE_Mode Then On Error Resume Next

        Dim LoopCnt As Integer
        Dim CTemp As Integer
        Dim STemp As String = ""

        ' CustomJctDataOnly must match the value the string was written with, or every later field
        ' is read from the wrong position.
        If Not CustomJctDataOnly Then
            ' NumJctTypePipes must equal the pipe count the string was written with.
            For LoopCnt = 1 To NumJctTypePipes
                GetSingleData(DataString, IPos, SepType, mvarK_In(LoopCnt), ErrFlag)
                GetSingleData(DataString, IPos, SepType, mvarK_Out(LoopCnt), ErrFlag)
                ' LossType is read as an integer, although the writer formats it through the same
                ' numeric path as the Single values.
                GetIntegerData(DataString, IPos, SepType, mvarLossType(LoopCnt), ErrFlag)
                GetSingleData(DataString, IPos, SepType, mvarR_D(LoopCnt), ErrFlag)
                GetSingleData(DataString, IPos, SepType, mvarPipeDepthElev(LoopCnt), ErrFlag)
            Next LoopCnt
        End If
        GetStringData(DataString, IPos, SepType, DepthUnits, ErrFlag)
        GetSingleData(DataString, IPos, SepType, SurfacePressure, ErrFlag)
        GetStringData(DataString, IPos, SepType, SurfacePressureUnits, ErrFlag)
        GetSingleData(DataString, IPos, SepType, Density, ErrFlag)
        GetStringData(DataString, IPos, SepType, DensityUnits, ErrFlag)
        GetSingleData(DataString, IPos, SepType, Temperature, ErrFlag)
        GetStringData(DataString, IPos, SepType, TemperatureUnits, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, BalanceEnergy, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, BalanceConcentration, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, UsePipeElevation, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, TankType, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, LiquidSurfaceType, ErrFlag)
        GetSingleData(DataString, IPos, SepType, LiquidElevation, ErrFlag)
        GetStringData(DataString, IPos, SepType, LiquidElevationUnits, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, KnownParametersInitially, ErrFlag)
        GetSingleData(DataString, IPos, SepType, TankElevationBottom, ErrFlag)
        GetStringData(DataString, IPos, SepType, TankElevationBottomUnits, ErrFlag)
        GetSingleData(DataString, IPos, SepType, TankHeight, ErrFlag)
        GetStringData(DataString, IPos, SepType, TankHeightUnits, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, UseTankVolumeData, ErrFlag)
        GetSingleData(DataString, IPos, SepType, PolytropicConstant, ErrFlag)
        GetSingleData(DataString, IPos, SepType, PressureMax, ErrFlag)
        GetStringData(DataString, IPos, SepType, PressureMaxUnits, ErrFlag)
        GetSingleData(DataString, IPos, SepType, PressureMin, ErrFlag)
        GetStringData(DataString, IPos, SepType, PressureMinUnits, ErrFlag)
        GetSingleData(DataString, IPos, SepType, TankArea, ErrFlag)
        GetStringData(DataString, IPos, SepType, TankAreaUnits, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, HeatType, ErrFlag)
        GetSingleData(DataString, IPos, SepType, TankVolume_Constant, ErrFlag)
        GetStringData(DataString, IPos, SepType, TankVolume_Constant_Units, ErrFlag)
        ' The Boolean cannot be passed to the integer reader by reference, so the value goes
        ' through CTemp, which is seeded with the current value.
        CTemp = CInt(FiniteTankThermodynamics)
        GetIntegerData(DataString, IPos, SepType, CTemp, ErrFlag)
        FiniteTankThermodynamics = CTemp
        GetIntegerData(DataString, IPos, SepType, TransientModel, ErrFlag)
        ' STemp is reused for the fluid name and later for the cost description. Each value is
        ' unescaped through AddFluidComma before the buffer is reused.
        GetStringData(DataString, IPos, SepType, STemp, ErrFlag)
        FluidName = AddFluidComma(STemp)
        GetSingleData(DataString, IPos, SepType, TankDensity, ErrFlag)

        If Not CustomJctDataOnly Then
            GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
            GetStringData(DataString, IPos, SepType, STemp, ErrFlag)
            JctCostDBDesc = AddFluidComma(STemp)
            GetIntegerData(DataString, IPos, SepType, PctDependentValues, ErrFlag)
            ' Assigned through the property, so the setter also passes the value to the parent.
            CTemp = TransientSpecialCondition
            GetIntegerData(DataString, IPos, SepType, CTemp, ErrFlag)
            TransientSpecialCondition = CTemp
            GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(0), ErrFlag)
            GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(1), ErrFlag)
            GetIntegerData(DataString, IPos, SepType, AbsoluteTime, ErrFlag)
            For LoopCnt = 0 To 1
                GetIntegerData(DataString, IPos, SepType, mvarEventParameter(LoopCnt), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventOperator(LoopCnt), ErrFlag)
                GetSingleData(DataString, IPos, SepType, mvarEventValue(LoopCnt), ErrFlag)
                GetStringData(DataString, IPos, SepType, mvarEventValueUnits(LoopCnt), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventFirstLocation(LoopCnt), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventFirstObject(LoopCnt), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventSecondLocation(LoopCnt), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventSecondObject(LoopCnt), ErrFlag)
            Next LoopCnt
            ' Each data set is cleared before parsing so points from an earlier load do not mix
            ' with the parsed ones.
            ClearAllTransientData(0)
            ' Data sets are read last and in the writer's order: transient slot 0, slot 1, then
            ' volume data.
            mvarTransientData(0).ParseDataSetData(DataString, IPos)
            ClearAllTransientData(1)
            mvarTransientData(1).ParseDataSetData(DataString, IPos)
            ClearAllTankVolumeData()
            mvarTankVolumeData.ParseDataSetData(DataString, IPos)
        End If
    End Sub

    ''' <summary>
    ''' Compares the scenario's fields with the parent's field by field, in BuildJctTypeData order,
    ''' and returns the merged fields. ActionType 3 covers only the fields written
    ''' with CustomJctDataOnly.
    ''' </summary>
    Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String,
        ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String,
        ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum,
        Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0,
        Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String

        If EXE_Mode Then On Error Resume Next
        Dim CompareDataSource As datasourceEnum
        Dim ScenarioSpecialCondition As Integer
        Dim ParentSpecialCondition As Integer
        Dim ScenarioDataString As String = ""
        Dim ParentDataString As String = ""
        Dim LocalStr As String
        Dim LoopCnt As Integer
        Dim SlotProcessing As Integer
        Dim TempInt As Integer

        ' Starts empty. Each compare call and data-set merge appends to this return value.
        BuildJctTypeScenarioData = ""

        ' ActionType 3 has no per-pipe block, matching a string written with CustomJctDataOnly.
        If ActionType <> 3 Then
            SlotProcessing = 1
            ' A negative pipe count whose magnitude equals the parent's count is treated as the
            ' parent's count.
            If NumScenarioPipes < 0 And System.Math.Abs(NumScenarioPipes) = NumParentPipes Then
                ' Example: with a parent of 3 pipes, a scenario count of -3 is taken as 3. A count
                ' of -2 is passed on unchanged as -2.
                TempInt = NumParentPipes
            Else
                TempInt = NumScenarioPipes
            End If
            ' Five values per pipe: K in, K out, loss type, R/D, depth.
            Call CompareVariableDataString(ActionType, 1, SlotProcessing, 5, BuildJctTypeScenarioData, TempInt, IPos, ScenarioString, NumParentPipes, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, 0, False, -999)
        End If

        ' The tank's own fields, then (not for ActionType 3) the cost and transient fields.
        Dim NumFields As Integer = NUM_TANK_FIELDS
        ' Example: for ActionType 1 the loop reads 34 + 2 + 21 = 57 fields, and for ActionType 3
        ' it reads only the 34 tank fields. If a field is added to the writer, NUM_TANK_FIELDS or
        ' these counts must change with it.
        If ActionType <> 3 Then NumFields = NUM_TANK_FIELDS + 2 + 21
        For LoopCnt = 1 To NumFields
            ' Each field is read as text from both strings, so IPos and ParentPos move in step.
            ' The slot that holds ErrFlag in ParseJctTypeData receives the special-condition value
            ' that CompareDataString is given here.
            GetStringData(ScenarioString, IPos, SepType, ScenarioDataString, ScenarioSpecialCondition)
            GetStringData(ParentString, ParentPos, SepType, ParentDataString, ParentSpecialCondition)
            CompareDataString(ActionType, BuildJctTypeScenarioData, ScenarioDataString, ParentDataString, CompareDataSource, JctTypeDataSource,
                    ScenarioSpecialCondition, ParentSpecialCondition, 0)
        Next LoopCnt

        If ActionType <> 3 Then
            ' The two transient data sets and the volume data, each read whole.
            For LoopCnt = 1 To 3
                ' The loop runs three times, one pass for each whole data set: transient slot 0,
                ' slot 1, then the volume data.
                LocalStr = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, CompareDataSource, JctTypeDataSource, ScenarioName)
                BuildJctTypeScenarioData = BuildJctTypeScenarioData & LocalStr
            Next LoopCnt
        End If

    End Function

    ''' <summary>
    ''' Copies another tank's type data by writing it and reading it back (BuildJctTypeData,
    ''' ParseJctTypeData); the per-pipe block follows the other tank's pipe count.
    ''' </summary>
    Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon, Optional ByRef CopyLevel As Integer = 0)
        Dim Data As String
        ' Starts at 2 because the string written by BuildJctTypeData begins with a comma.
        Dim IPos As Integer = 2
        Dim ErrFlag As Integer
        Dim SavedNumPipes As Integer

        If EXE_Mode Then On Error Resume Next
        ' Only another tank has a JTank whose string has this layout, so any other junction type
        ' is ignored.
        If OtherJct.JctType <> TANK_JUNCTION Then Exit Sub

        Data = OtherJct.JTank.BuildJctTypeData(False)
        ' The per-pipe loop in ParseJctTypeData uses NumJctTypePipes. The other tank's count is
        ' used so the reader takes exactly the per-pipe fields that were written.
        SavedNumPipes = NumJctTypePipes
        NumJctTypePipes = OtherJct.JTank.NumJctTypePipes
        ' False matches the flag the string was built with, so the cost, transient and data-set
        ' blocks are read as well.
        ParseJctTypeData(Data, IPos, sepTypeEnum.SepTypeComma, False, JctTypeVerNum, ErrFlag)
        ' Restoring the saved count keeps this tank's own pipe count unchanged after the copy.
        NumJctTypePipes = SavedNumPipes
    End Sub

End Class
