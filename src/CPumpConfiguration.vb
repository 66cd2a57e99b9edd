''' <summary>
''' Holds one pump configuration: speed, impeller diameter, and three curve fits (head, NPSH,
''' efficiency), each with a fit type, a constant count and constant arrays, plus runout flow,
''' best-efficiency point and operating-region limits. BuildData writes the fields as one comma-led
''' string, and ParseData reads them back in the same order. Both use the same version gates: BEP
''' fields from version 1, POR/AOR fields from version 11. ParseData finishes by calling
''' UpdateCheckForDataExist, which recomputes the cached NPSH and efficiency flags that
''' NPSHDataExists and EfficiencyDataExists return. CopyCurveConstantsFrom copies only the curve
''' data and those flags from another junction's pump configuration. BuildConfigScenarioData walks a
''' scenario string and its parent string field by field and collects the merged result through
''' CompareDataString.
''' </summary>
Friend Class CPumpConfiguration
    Friend ConfigName As String
    Friend RPM As Single
    Friend ImpellerDia As Single
    Friend ImpellerDiaUnits As String
    Friend MaxGraphX As Single
    Friend CurveFitType As Integer
    Friend NumCurveFitConsts As Integer
    Private mvarCurveFitConstant() As Single
    Private mvarCurveFitConstantSolverUnits() As Single
    Friend RawDataFileName As String
    Friend NPSHCurveFitType As Integer
    Friend NumNPSHCurveFitConsts As Integer
    Private mvarNPSHCurveFitConstant() As Single
    Friend NPSHAffinityExponent As Single
    Friend NPSHMinAllowable As Single
    Friend EffCurveFitType As Integer
    Friend NumEffCurveFitConsts As Integer
    Private mvarEffCurveFitConstant() As Single
    Private mvarEffCurveFitConstantSolverUnits() As Single
    Friend RunoutFlowType As Integer
    Friend RunoutFlow As Single
    Friend RunoutFlowEstimated As Single
    Friend RunoutFlowUnits As String
    Friend BEPUser As Single
    Friend BEPUserUnits As String
    Friend BEPCalc As Single
    Friend LastBEPDensity As Single
    Friend PORSourceType As Integer
    Friend PORUpper As Single
    Friend PORLower As Single
    Friend AORLowFlowFullSpeed As Single
    Friend AORLowFlowMinSpeed As Single
    Friend AORHighFlowFullSpeed As Single
    Friend AORHighFlowMinSpeed As Single
    Friend AORFlowUnits As String
    Private mvarCurveFitConstantSolver() As Single
    Private mvarNPSHCurveFitConstantSolver() As Single
    Private mvarEffCurveFitConstantSolver() As Single
    Friend ImpellerDiaSolver As Single
    Private mvarNPSHDataExists As Boolean
    Private mvarEfficiencyDataExists As Boolean
    Friend Sub CopyCurveConstantsFrom(ByRef TempJctObj As CJctCommon, ByRef ConfigIndex As Integer)
        ' In EXE_Mode any failure is skipped and the copy goes on, so a bad source can leave some
        ' arrays partly filled.
        If EXE_Mode Then On Error Resume Next

        Dim J As Integer
        Dim TempPmpConfigObj As CPumpConfiguration

        ' The source is the configuration at ConfigIndex in the other junction's pump. Only curve
        ' types, counts, constants and the two data flags are copied; speed, impeller, runout, BEP
        ' and POR/AOR fields keep their current values.
        TempPmpConfigObj = TempJctObj.JPump.PumpConfig(ConfigIndex)

        CurveFitType = TempPmpConfigObj.CurveFitType
        NumCurveFitConsts = TempPmpConfigObj.NumCurveFitConsts
        ' ReDim with the count as upper bound gives count+1 slots. For example, a count of 5 gives
        ' indexes 0 to 5, and the loop fills 0 to 4. The display and solver arrays are resized
        ' together so they stay the same length.
        ReDim mvarCurveFitConstant(TempPmpConfigObj.NumCurveFitConsts)
        ReDim mvarCurveFitConstantSolver(TempPmpConfigObj.NumCurveFitConsts)
        For J = 0 To TempPmpConfigObj.NumCurveFitConsts - 1
            ' Reading through the source's range-checked property returns 0 for any index at or
            ' beyond its own count.
            mvarCurveFitConstant(J) = TempPmpConfigObj.CurveFitConstant(J)
            mvarCurveFitConstantSolver(J) = TempPmpConfigObj.CurveFitConstantSolver(J)
        Next J

        NPSHCurveFitType = TempPmpConfigObj.NPSHCurveFitType
        NumNPSHCurveFitConsts = TempPmpConfigObj.NumNPSHCurveFitConsts
        ReDim mvarNPSHCurveFitConstant(TempPmpConfigObj.NumNPSHCurveFitConsts)
        ReDim mvarNPSHCurveFitConstantSolver(TempPmpConfigObj.NumNPSHCurveFitConsts)
        For J = 0 To TempPmpConfigObj.NumNPSHCurveFitConsts - 1
            mvarNPSHCurveFitConstant(J) = TempPmpConfigObj.NPSHCurveFitConstant(J)
            mvarNPSHCurveFitConstantSolver(J) = TempPmpConfigObj.NPSHCurveFitConstantSolver(J)
        Next J


        EffCurveFitType = TempPmpConfigObj.EffCurveFitType
        NumEffCurveFitConsts = TempPmpConfigObj.NumEffCurveFitConsts
        ReDim mvarEffCurveFitConstant(TempPmpConfigObj.NumEffCurveFitConsts)
        ReDim mvarEffCurveFitConstantSolver(TempPmpConfigObj.NumEffCurveFitConsts)
        For J = 0 To TempPmpConfigObj.NumEffCurveFitConsts - 1
            mvarEffCurveFitConstant(J) = TempPmpConfigObj.EffCurveFitConstant(J)
            mvarEffCurveFitConstantSolver(J) = TempPmpConfigObj.EffCurveFitConstantSolver(J)
        Next J

        ' The flags are copied as the source has them rather than recomputed, so they match the
        ' source even if its raw data file is resolved differently here.
        mvarNPSHDataExists = TempPmpConfigObj.NPSHDataExists
        mvarEfficiencyDataExists = TempPmpConfigObj.EfficiencyDataExists

        TempPmpConfigObj = Nothing
    End Sub

    Private Sub Class_Initialize_Renamed()
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer

        ' Negative values and "None" mark settings that are not yet set; later code can test for
        ' -1 to tell an unset value from a real one.
        ConfigName = "Default"
        RPM = -1
        ImpellerDia = -1
        ImpellerDiaUnits = "None"
        MaxGraphX = -1

        CurveFitType = 1
        ' Each curve starts with five zero constants. Since no constant is above 0, a fit-type-1
        ' existence check on a fresh object finds no data.
        NumCurveFitConsts = 5
        ReDim mvarCurveFitConstant(NumCurveFitConsts - 1)
        ReDim mvarCurveFitConstantSolver(NumCurveFitConsts - 1)
        For I = 0 To NumCurveFitConsts - 1
            mvarCurveFitConstant(I) = 0
            mvarCurveFitConstantSolver(I) = 0
        Next I
        RawDataFileName = "None"

        NPSHCurveFitType = 1
        NumNPSHCurveFitConsts = 5
        ReDim mvarNPSHCurveFitConstant(NumNPSHCurveFitConsts - 1)
        ReDim mvarNPSHCurveFitConstantSolver(NumNPSHCurveFitConsts - 1)
        For I = 0 To NumNPSHCurveFitConsts - 1
            mvarNPSHCurveFitConstant(I) = 0
            mvarNPSHCurveFitConstantSolver(I) = 0
        Next I
        ' Default exponent of 1.7, used for NPSH affinity scaling, and a -9999 floor for the
        ' minimum allowable NPSH.
        NPSHAffinityExponent = 1.7F
        NPSHMinAllowable = -9999

        EffCurveFitType = 1
        NumEffCurveFitConsts = 5
        ReDim mvarEffCurveFitConstant(NumEffCurveFitConsts - 1)
        ReDim mvarEffCurveFitConstantSolver(NumEffCurveFitConsts - 1)
        For I = 0 To NumEffCurveFitConsts - 1
            mvarEffCurveFitConstant(I) = 0
            mvarEffCurveFitConstantSolver(I) = 0
        Next I

        ' The runout flow type starts as the program-wide flow type from ParameterData.
        RunoutFlowType = ParameterData.FlowType
        RunoutFlowType = ParameterData.FlowType
        RunoutFlow = 0
        RunoutFlowUnits = "None"

        BEPUser = 0
        BEPUserUnits = "None"

        BEPCalc = 0

        LastBEPDensity = -1

        PORSourceType = -1
        PORUpper = -1
        PORLower = -1
        AORLowFlowFullSpeed = -1
        AORLowFlowMinSpeed = -1
        AORHighFlowFullSpeed = -1
        AORHighFlowMinSpeed = -1
        AORFlowUnits = "None"

    End Sub
    Friend Sub New()
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Each field is written with a leading comma, so the result starts with a separator, for
    ''' example ",Default,-1,-1,None,...". ParseData must read the fields in exactly this order. A
    ''' BuildToVersionNum of 0 leaves out the BEP fields, and any value below 11 leaves out the
    ''' POR/AOR fields.
    ''' </summary>
    Friend Overloads Function BuildData(Optional ByRef BuildToVersionNum As Integer = 9999) As String

        Dim StringBuff As New System.Text.StringBuilder
        Dim I As Integer

        If EXE_Mode Then On Error Resume Next

        StringBuff.Append("")
        ' The name passes through RemoveFluidComma so that a comma inside it cannot split the
        ' field. ParseData reverses this with AddFluidComma.
        StringBuff.Append("," & RemoveFluidComma(ConfigName, "", True))
        StringBuff.Append("," & CDecimalWrite(ToSTR(RPM)))
        StringBuff.Append("," & CDecimalWrite(ToSTR(ImpellerDia)))
        StringBuff.Append("," & ImpellerDiaUnits.Trim)
        StringBuff.Append("," & CDecimalWrite(ToSTR(MaxGraphX)))
        StringBuff.Append("," & CDecimalWrite(ToSTR(CurveFitType)))
        ' The count is written before its constants so a reader knows how many values follow. With
        ' five constants, this field and its values take six comma-separated fields.
        StringBuff.Append("," & CDecimalWrite(ToSTR(NumCurveFitConsts)))
        For I = 0 To NumCurveFitConsts - 1
            ' Unlike the other numeric fields, these constants go through Single.ToString rather
            ' than ToSTR before CDecimalWrite.
            StringBuff.Append("," & CDecimalWrite(mvarCurveFitConstant(I).ToString))
        Next I
        StringBuff.Append("," & RemoveFluidComma(RawDataFileName, "", True))

        StringBuff.Append("," & CDecimalWrite(ToSTR(NPSHCurveFitType)))
        StringBuff.Append("," & ToSTR(NumNPSHCurveFitConsts))
        For I = 0 To NumNPSHCurveFitConsts - 1
            StringBuff.Append("," & CDecimalWrite(ToSTR(mvarNPSHCurveFitConstant(I))))
        Next I
        StringBuff.Append("," & CDecimalWrite(ToSTR(NPSHAffinityExponent)))
        StringBuff.Append("," & CDecimalWrite(ToSTR(NPSHMinAllowable)))

        StringBuff.Append("," & CDecimalWrite(ToSTR(EffCurveFitType)))
        StringBuff.Append("," & CDecimalWrite(ToSTR(NumEffCurveFitConsts)))
        For I = 0 To NumEffCurveFitConsts - 1
            StringBuff.Append("," & CDecimalWrite(ToSTR(mvarEffCurveFitConstant(I))))
        Next I
        StringBuff.Append("," & CDecimalWrite(ToSTR(RunoutFlowType)))
        StringBuff.Append("," & CDecimalWrite(ToSTR(RunoutFlow)))
        StringBuff.Append("," & RunoutFlowUnits.Trim)

        ' This method has a side effect: if the user BEP units are not recognised, the stored
        ' BEPUser value is zeroed as well as written out as 0.
        If Not UnitsExist(BEPUserUnits) Then
            BEPUser = 0
        End If
        If BuildToVersionNum > 0 Then
            StringBuff.Append("," & CDecimalWrite(ToSTR(BEPUser)))
            StringBuff.Append("," & BEPUserUnits.Trim)
        End If

        If BuildToVersionNum >= 11 Then
            StringBuff.Append("," & CDecimalWrite(ToSTR(PORSourceType)))
            StringBuff.Append("," & CDecimalWrite(ToSTR(PORUpper)))
            StringBuff.Append("," & CDecimalWrite(ToSTR(PORLower)))
            StringBuff.Append("," & CDecimalWrite(ToSTR(AORLowFlowFullSpeed)))
            StringBuff.Append("," & CDecimalWrite(ToSTR(AORLowFlowMinSpeed)))
            StringBuff.Append("," & CDecimalWrite(ToSTR(AORHighFlowFullSpeed)))
            StringBuff.Append("," & CDecimalWrite(ToSTR(AORHighFlowMinSpeed)))
            ' A missing AOR unit string is written as "None", so the field count stays fixed and
            ' .Trim is never called on Nothing.
            If AORFlowUnits Is Nothing Then
                StringBuff.Append(",None")
            Else
                StringBuff.Append("," & AORFlowUnits.Trim)
            End If
        End If
        Return StringBuff.ToString
    End Function


    ''' <summary>
    ''' Being the Default property, this makes an indexer on the object return NPSH constants. An
    ''' index outside 0 to count-1 reads as 0, and writes to such an index are ignored.
    ''' </summary>
    Default Friend Property NPSHCurveFitConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next

            If Index >= 0 And Index < NumNPSHCurveFitConsts Then
                NPSHCurveFitConstant = mvarNPSHCurveFitConstant(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next

            If Index >= 0 And Index < NumNPSHCurveFitConsts Then
                mvarNPSHCurveFitConstant(Index) = Value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Both the getter and the setter are bounded by NumCurveFitConsts rather than the array
    ''' length, so slots beyond the count stay hidden.
    ''' </summary>
    Friend Property CurveFitConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next

            If Index >= 0 And Index < NumCurveFitConsts Then
                CurveFitConstant = mvarCurveFitConstant(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next

            If Index >= 0 And Index < NumCurveFitConsts Then
                mvarCurveFitConstant(Index) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter indexes the solver array directly with no range check, while the setter ignores
    ''' indexes outside 0 to NumCurveFitConsts-1.
    ''' </summary>
    Friend Property CurveFitConstantSolver(ByVal Index As Integer) As Single
        Get
            CurveFitConstantSolver = mvarCurveFitConstantSolver(Index)
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next

            If Index >= 0 And Index < NumCurveFitConsts Then
                mvarCurveFitConstantSolver(Index) = Value
            End If
        End Set
    End Property

    Friend Property NPSHCurveFitConstantSolver(ByVal Index As Integer) As Single
        Get
            NPSHCurveFitConstantSolver = mvarNPSHCurveFitConstantSolver(Index)
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next

            If Index >= 0 And Index < NumNPSHCurveFitConsts Then
                mvarNPSHCurveFitConstantSolver(Index) = Value
            End If
        End Set
    End Property

    Friend Property EffCurveFitConstantSolver(ByVal Index As Integer) As Single
        Get
            EffCurveFitConstantSolver = mvarEffCurveFitConstantSolver(Index)
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next

            If Index >= 0 And Index < NumEffCurveFitConsts Then
                mvarEffCurveFitConstantSolver(Index) = Value
            End If
        End Set
    End Property
    Friend Property EffCurveFitConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next

            If Index >= 0 And Index < NumEffCurveFitConsts Then
                EffCurveFitConstant = mvarEffCurveFitConstant(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next

            If Index >= 0 And Index < NumEffCurveFitConsts Then
                mvarEffCurveFitConstant(Index) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This returns the cached result of the last UpdateCheckForDataExist or
    ''' CopyCurveConstantsFrom; it is not recomputed on each read.
    ''' </summary>
    Friend ReadOnly Property NPSHDataExists() As Boolean
        Get
            NPSHDataExists = mvarNPSHDataExists
        End Get
    End Property
    Friend ReadOnly Property EfficiencyDataExists() As Boolean
        Get
            EfficiencyDataExists = mvarEfficiencyDataExists
        End Get
    End Property


    ''' <summary>
    ''' Fields are read with IPos advancing past each one, in the order BuildData writes them.
    ''' DataStringVersion gates the BEP pair (1 and up) and the POR/AOR block (11 and up); older
    ''' strings leave those fields at their prior values. An exception is logged and ends parsing,
    ''' and fields read before it keep their new values.
    ''' </summary>
    Friend Sub ParseData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer)

        Dim I As Integer
        Dim TempString As String
        Try

            GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
            ConfigName = AddFluidComma(TempString, True)
            GetSingleData(DataString, IPos, SepType, RPM, ErrFlag)
            GetSingleData(DataString, IPos, SepType, ImpellerDia, ErrFlag)
            GetStringData(DataString, IPos, SepType, ImpellerDiaUnits, ErrFlag, True)
            GetSingleData(DataString, IPos, SepType, MaxGraphX, ErrFlag)

            GetIntegerData(DataString, IPos, SepType, CurveFitType, ErrFlag)
            ' A stored fit type of 0 is read as type 1, the same default the constructor uses.
            If CurveFitType = 0 Then
                CurveFitType = 1
            End If
            GetIntegerData(DataString, IPos, SepType, NumCurveFitConsts, ErrFlag)
            ' Math.Abs makes a negative count still read that many values. For example, -5 reads
            ' five constants, while the count field itself keeps -5. Values go into the existing
            ' arrays, which are not resized here.
            For I = 0 To Math.Abs(NumCurveFitConsts) - 1
                GetSingleData(DataString, IPos, SepType, mvarCurveFitConstant(I), ErrFlag)
            Next I
            GetStringData(DataString, IPos, SepType, RawDataFileName, ErrFlag, True)

            GetIntegerData(DataString, IPos, SepType, NPSHCurveFitType, ErrFlag)
            If NPSHCurveFitType = 0 Then
                'assume NPSH curve fit goes with the capacity curve fit when loading older scenarios
                NPSHCurveFitType = CurveFitType
            End If
            GetIntegerData(DataString, IPos, SepType, NumNPSHCurveFitConsts, ErrFlag)
            For I = 0 To Math.Abs(NumNPSHCurveFitConsts) - 1
                GetSingleData(DataString, IPos, SepType, mvarNPSHCurveFitConstant(I), ErrFlag)
            Next I
            GetSingleData(DataString, IPos, SepType, NPSHAffinityExponent, ErrFlag)
            GetSingleData(DataString, IPos, SepType, NPSHMinAllowable, ErrFlag)

            GetIntegerData(DataString, IPos, SepType, EffCurveFitType, ErrFlag)
            If EffCurveFitType = 0 Then
                'assume Eff curve fit goes with the capacity curve fit when loading older scenarios
                EffCurveFitType = CurveFitType
            End If
            GetIntegerData(DataString, IPos, SepType, NumEffCurveFitConsts, ErrFlag)
            For I = 0 To Math.Abs(NumEffCurveFitConsts) - 1
                GetSingleData(DataString, IPos, SepType, mvarEffCurveFitConstant(I), ErrFlag)
            Next I

            ' Runout type, value and units are read unconditionally, so every data string version
            ' must contain them.
            GetIntegerData(DataString, IPos, SepType, RunoutFlowType, ErrFlag)
            GetSingleData(DataString, IPos, SepType, RunoutFlow, ErrFlag)
            GetStringData(DataString, IPos, SepType, RunoutFlowUnits, ErrFlag, True)


            If DataStringVersion >= 1 Then
                GetSingleData(DataString, IPos, SepType, BEPUser, ErrFlag)
                GetStringData(DataString, IPos, SepType, BEPUserUnits, ErrFlag, True)
            End If

            If DataStringVersion >= 11 Then
                GetIntegerData(DataString, IPos, SepType, PORSourceType, ErrFlag)
                GetSingleData(DataString, IPos, SepType, PORUpper, ErrFlag)
                GetSingleData(DataString, IPos, SepType, PORLower, ErrFlag)
                GetSingleData(DataString, IPos, SepType, AORLowFlowFullSpeed, ErrFlag)
                GetSingleData(DataString, IPos, SepType, AORLowFlowMinSpeed, ErrFlag)
                GetSingleData(DataString, IPos, SepType, AORHighFlowFullSpeed, ErrFlag)
                GetSingleData(DataString, IPos, SepType, AORHighFlowMinSpeed, ErrFlag)
                GetStringData(DataString, IPos, SepType, AORFlowUnits, ErrFlag, True)
            End If

            ' The data-exists flags depend on the fit types, constants and raw data file just
            ' parsed, so they are refreshed last.
            UpdateCheckForDataExist()
        Catch ex As Exception
            WriteLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Works through the configuration's fields in order, reading one entry from the scenario
    ''' string (advancing IPos) and one from the parent string (advancing ParentPos) for each. Each
    ''' pair goes to CompareDataString, which appends to TempString according to ActionType,
    ''' ConfigDataSource and the error flags. The variable-length blocks at fields 8, 12 and 17 are
    ''' handed to CompareVariableDataString. The merged string is returned.
    ''' </summary>
    Friend Function BuildConfigScenarioData(ByRef ActionType As Integer,
                                            ByRef IPos As Integer, ByRef ScenarioString As String,
                                            ByRef ParentPos As Integer, ByRef ParentString As String, ByRef SepType As Integer,
                                            ByRef ConfigDataSource As datasourceEnum, ByRef ScenarioName As String,
                                            ByRef ScenarioAppNum As Integer, ByRef ScenarioDataVer As Integer,
                                            ByRef ParentAppNum As Integer, ByRef ParentDataVer As Integer) As String
        Dim DataSrc As datasourceEnum
        Dim ScenarioString2, ParentString2 As String
        Dim ScenarioError, ParentError, DataSrcType As Integer
        Dim CounterAppNum As Integer
        Dim CCError, ClearErrorInsteadOfSkip As Boolean
        Dim FurthestFieldScenario As Integer
        Dim FieldCount As Integer
        Dim NumFields As Integer
        Dim ScenarioUnits, ParentUnits, TempString As String

        If EXE_Mode Then On Error Resume Next

        TempString = ""
        ' Fields 1 to 7 are compared one by one. Only field 7 goes through SetCounterFieldInfo,
        ' which sets CounterAppNum and DataSrcType for the variable block that follows.
        For FieldCount = 1 To 7
            GetStringData(ScenarioString, IPos, SepType, ScenarioString2, ScenarioError, True)
            GetStringData(ParentString, ParentPos, SepType, ParentString2, ParentError, True)


            If FieldCount = 7 Then '?type/data source 
                SetCounterFieldInfo(ActionType, 1, CounterAppNum, IPos, ScenarioString, FurthestFieldScenario, ParentPos, ParentString, SepType, ScenarioString2, ParentString2, ScenarioError, DataSrcType, 0)
            Else
                DataSrcType = 0
            End If

            CompareDataString(ActionType, TempString, ScenarioString2, ParentString2, DataSrc, ConfigDataSource, ScenarioError, ParentError, DataSrcType)

        Next FieldCount

        'Check Omit Field
        '  This is the first field :Unic! 
        '   should select Whether or not to compare each field
        '      'YES' - make sure field is not empty, if so set fatal error flag
        '      'NO' - completely ignore this field (Set Error=1 so all fields will be ignored)
        '----------
        NumFields = 8
        ' The block at field 8 is read using the counter information from field 7. False here
        ' means no forced reset of that block.
        CompareVariableDataString(ActionType, 1, NumFields, 1, TempString, CounterAppNum, IPos, ScenarioString,
                                  FurthestFieldScenario, ParentPos, ParentString, SepType, ConfigDataSource,
                                  ScenarioName, DataSrcType, False, -999)
        ' CCError is reset so that only the check at field 11 can set it before the block at field
        ' 12.
        CCError = False

        For FieldCount = 9 To 11
            GetStringData(ScenarioString, IPos, SepType, ScenarioString2, ScenarioError, True)
            GetStringData(ParentString, ParentPos, SepType, ParentString2, ParentError, True)
            If FieldCount = 11 Then
                'special for macro variables
                SetCounterFieldInfo(ActionType, 1, CounterAppNum, IPos, ScenarioString, FurthestFieldScenario, ParentPos, ParentString, SepType, ScenarioString2, ParentString2, ScenarioError, DataSrcType, 0)
                ' When the scenario's field 11 value is a positive integer, both sides are forced
                ' to "0" and the error is cleared. CCError is then passed to the field-12 block
                ' compare below.
                If CInteger(ScenarioString2, False) > 0 Then
                    CCError = True
                    ScenarioError = 0 'Not an error
                    ScenarioString2 = "0"
                    ParentString2 = "0"
                End If
            ElseIf FieldCount = 9 Then
                '?Num Config Field
                DataSrcType = 0
                ' ActionType 3 blanks both values of field 9 before comparing, and a "-" in the
                ' scenario marks a counter entry, which is blanked and flagged as an error.
                If ActionType = 3 Then
                    '  clear actual data
                    ScenarioString2 = ""
                    ParentString2 = ""
                ElseIf ScenarioString2 = "-" Then
                    '  this is a counter entry
                    ScenarioString2 = ""
                    ScenarioError = 1
                End If
            Else
                DataSrcType = 0
            End If
            CompareDataString(ActionType, TempString, ScenarioString2, ParentString2, DataSrc, ConfigDataSource, ScenarioError, ParentError, DataSrcType)
        Next FieldCount

        NumFields = 12
        CompareVariableDataString(ActionType, 1, NumFields, 1, TempString, CounterAppNum, IPos, ScenarioString,
                                  FurthestFieldScenario, ParentPos, ParentString, SepType, ConfigDataSource,
                                  ScenarioName, DataSrcType, CCError, -999)
        ' Fields 13 to 16 follow the same pattern, and field 16 sets the counter information for
        ' the field-17 block.
        For FieldCount = 13 To 16
            GetStringData(ScenarioString, IPos, SepType, ScenarioString2, ScenarioError, True)
            GetStringData(ParentString, ParentPos, SepType, ParentString2, ParentError, True)
            If FieldCount = 16 Then
                'special for Has AOR field
                SetCounterFieldInfo(ActionType, 1, CounterAppNum, IPos, ScenarioString, FurthestFieldScenario, ParentPos, ParentString, SepType, ScenarioString2, ParentString2, ScenarioError, DataSrcType, 0)
            Else
                DataSrcType = 0
            End If
            CompareDataString(ActionType, TempString, ScenarioString2, ParentString2, DataSrc, ConfigDataSource, ScenarioError, ParentError, DataSrcType)
        Next FieldCount

        NumFields = 17
        CompareVariableDataString(ActionType, 1, NumFields, 1, TempString, CounterAppNum, IPos, ScenarioString,
                                  FurthestFieldScenario, ParentPos, ParentString, SepType, ConfigDataSource,
                                  ScenarioName, DataSrcType, False, -999)
        ' This CCError is independent of the field-11 one; it is used only by the 18–20 loop that
        ' follows.
        CCError = False

        For FieldCount = 18 To 20
            GetStringData(ScenarioString, IPos, SepType, ScenarioString2, ScenarioError, True)
            GetStringData(ParentString, ParentPos, SepType, ParentString2, ParentError, True)
            ' A scenario value of "0" in field 18 switches on replacement for fields 18 to 20. For
            ' example, a scenario with "0" there is compared as "1", "0" and "None", with no error
            ' flagged.
            If FieldCount = 18 And ScenarioString2 = "0" Then
                CCError = True
            End If
            If CCError Then
                ScenarioError = 0
                If FieldCount = 18 Then
                    ScenarioString2 = "1"
                ElseIf FieldCount = 19 Then
                    ScenarioString2 = "0"
                ElseIf FieldCount = 20 Then
                    ScenarioString2 = "None"
                End If
            End If

            CompareDataString(ActionType, TempString, ScenarioString2, ParentString2, DataSrc, ConfigDataSource, ScenarioError, ParentError, 0)
        Next FieldCount

        For FieldCount = 21 To 22
            ' BEP value and units are only present in version 1 and later strings. At field 21
            ' both are read at once; field 22 then reuses the units already read instead of
            ' reading again.
            If ScenarioDataVer >= 1 Then
                If FieldCount = 21 Then
                    GetStringData(ScenarioString, IPos, SepType, ScenarioString2, ScenarioError, True)
                    GetStringData(ScenarioString, IPos, SepType, ScenarioUnits, ScenarioError, True)
                    ' When clearing (ActionType 3) and the scenario units are not recognised, the
                    ' scenario value is replaced by the parent's value below rather than being
                    ' skipped.
                    If ActionType = 3 And Not UnitsExist(ScenarioUnits) Then
                        ClearErrorInsteadOfSkip = True
                    Else
                        ClearErrorInsteadOfSkip = False
                    End If
                ElseIf FieldCount = 22 Then
                    ScenarioString2 = ScenarioUnits
                End If
            Else
                'set error to 1 so , code will not change values
                ScenarioError = 1
                ScenarioString2 = ""
            End If
            If ParentDataVer >= 1 Then
                If FieldCount = 21 Then
                    GetStringData(ParentString, ParentPos, SepType, ParentString2, ParentError, True)
                    GetStringData(ParentString, ParentPos, SepType, ParentUnits, ParentError, True)
                    If ClearErrorInsteadOfSkip Then ScenarioString2 = ParentString2

                ElseIf FieldCount = 22 Then
                    ParentString2 = ParentUnits
                End If
            Else
                'set error to 1 so , code will not change values
                ParentError = 1
                ParentString2 = ""
            End If

            CompareDataString(ActionType, TempString, ScenarioString2, ParentString2, DataSrc, ConfigDataSource, ScenarioError, ParentError, 0)

        Next FieldCount

        ' The eight POR/AOR fields are read from a string only if that string is version 11 or
        ' later. When just one side has them, the other side is flagged with error 1 and left
        ' empty, so the positions stay aligned. FieldCount is not read inside these loops; only
        ' the eight passes count.
        If ScenarioDataVer >= 11 And ParentDataVer >= 11 Then
            For FieldCount = 23 To 30
                GetStringData(ScenarioString, IPos, SepType, ScenarioString2, ScenarioError, True)
                GetStringData(ParentString, ParentPos, SepType, ParentString2, ParentError, True)

                CompareDataString(ActionType, TempString, ScenarioString2, ParentString2, DataSrc, ConfigDataSource, ScenarioError, ParentError, 0)
            Next FieldCount
        Else
            If ScenarioDataVer >= 11 Then
                For FieldCount = 139 To 146
                    GetStringData(ScenarioString, IPos, SepType, ScenarioString2, ScenarioError, True)
                    'set error to 1 so , code will not change values
                    ParentError = 1
                    ParentString2 = ""

                    CompareDataString(ActionType, TempString, ScenarioString2, ParentString2, DataSrc, ConfigDataSource, ScenarioError, ParentError, 0)
                Next FieldCount
            End If
            If ParentDataVer >= 11 Then
                For FieldCount = 139 To 146
                    'set error to 1 so , code will not change values
                    ScenarioError = 1
                    ScenarioString2 = ""
                    GetStringData(ParentString, ParentPos, SepType, ParentString2, ParentError, True)

                    CompareDataString(ActionType, TempString, ScenarioString2, ParentString2, DataSrc, ConfigDataSource, ScenarioError, ParentError, 0)
                Next FieldCount
            End If
        End If

        BuildConfigScenarioData = TempString
    End Function

    ''' <summary>
    ''' Fit type 1 counts as having efficiency data once any constant is strictly above 0; all-zero
    ''' or negative constants count as none. Fit type 2 looks up RawDataFileName in RawDataManager
    ''' and, for an index above 0, asks that data set whether its Y series 2 exists. Any other fit
    ''' type, an empty file name, or a lookup that does not find the file gives False.
    ''' </summary>
    Friend Function CheckEfficiencyDataExists() As Boolean
        Dim TempBoolean As Boolean
        Dim I As Integer
        Dim RawDataIndex As Integer

        TempBoolean = False
        Select Case EffCurveFitType
            Case 1
                For I = 0 To NumEffCurveFitConsts - 1
                    If mvarEffCurveFitConstant(I) > 0 Then
                        TempBoolean = True
                        Exit For
                    End If
                Next I
            Case 2
                If Not EmptyString(RawDataFileName) Then
                    RawDataIndex = RawDataManager.GetDataSetIndex(RawDataFileName)
                    If RawDataIndex > 0 Then
                        With RawDataManager(RawDataIndex)
                            TempBoolean = .YDataExists(2)
                        End With
                    End If
                End If
        End Select
        CheckEfficiencyDataExists = TempBoolean
    End Function

    Private Sub Class_Terminate_Renamed()
    End Sub
    ''' <summary>
    ''' The same test as CheckEfficiencyDataExists, but driven by NPSHCurveFitType and the NPSH
    ''' constants. It is private and reached only through UpdateCheckForDataExist.
    ''' </summary>
    Private Function CheckNPSHDataExists() As Boolean
        Dim TempBoolean As Boolean
        Dim I As Integer
        Dim RawDataIndex As Integer

        TempBoolean = False
        Select Case NPSHCurveFitType
            Case 1
                For I = 0 To NumNPSHCurveFitConsts - 1
                    If mvarNPSHCurveFitConstant(I) > 0 Then
                        TempBoolean = True
                        Exit For
                    End If
                Next I
            Case 2
                If Not EmptyString(RawDataFileName) Then
                    RawDataIndex = RawDataManager.GetDataSetIndex(RawDataFileName)
                    If RawDataIndex > 0 Then
                        With RawDataManager(RawDataIndex)
                            TempBoolean = .YDataExists(2)
                        End With
                    End If
                End If
        End Select
        CheckNPSHDataExists = TempBoolean
    End Function
    ''' <summary>
    ''' This must be called again after the fit types, constants or raw data file change, or the
    ''' cached flags go stale.
    ''' </summary>
    Friend Sub UpdateCheckForDataExist()
        mvarNPSHDataExists = CheckNPSHDataExists
        mvarEfficiencyDataExists = CheckEfficiencyDataExists
    End Sub
End Class
