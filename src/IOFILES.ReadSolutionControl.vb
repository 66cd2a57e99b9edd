' Reads preference settings from an INI-style file into in-memory structures, one named key at a
' time. Read_INI_GSCPreferences opens INI_FileName, finds its "[GSC Preferences]" heading with
' LoadHeadingData, then calls ReadGSCPreferencesFromFile, which reads numbered keys into an
' OptimizationInfo. ReadSolutionControlFromFile and ReadSystemDataPrefFromFile follow the same
' pattern for SolutionInfo and SystemProperties: each key goes through GetInputLine, the target
' field changes only when the key was found, and an ErrorRecover label at the end serves as the
' early exit. Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Friend Module IOFILES


    ''' <summary>
    ''' Loads the GSC preference values into LocalUDT from the shared INI file. If the heading is
    ''' missing, a message is shown and defaults are loaded only while the file still has unread
    ''' input. The file is closed on every path through the routine.
    ''' </summary>
    Friend Sub Read_INI_GSCPreferences(ByRef LocalUDT As OptimizationInfo)

        ' The exact section heading passed to LoadHeadingData to locate where the GSC keys begin.
        Const Heading As String = "[GSC Preferences]"

        Dim CurrentLine As String

        Dim HeadingFound As Integer
        Dim ErrLocation As String
        Dim FNum As Integer
        Dim ErrMsg As String
        Dim OK As Integer
        Dim FoundNewHeading, FoundEOF As Boolean

        ' CurrentLine first holds a status text. It is later reused as the error-location string
        ' filled in by the reader, and it is appended to the user message when not empty.
        CurrentLine = "Opening " & INI_FileName

        ' FreeFile supplies an unused file number, and the file is opened for shared input so
        ' other readers are not locked out while it is read.
        FNum = FreeFile()
        FileOpen(FNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        FoundNewHeading = False
        FoundEOF = False
        ' LoadHeadingData reports through HeadingFound whether the heading was located. The two
        ' flags are cleared beforehand so that it starts from a known state.
        LoadHeadingData(FNum, Heading, HeadingFound, FoundNewHeading, FoundEOF)

        ' A zero HeadingFound skips the reader, and control falls through to ErrorRecover with the
        ' "Can't find heading" text in CurrentLine.
        If HeadingFound = 0 Then
            CurrentLine = "Can't find heading " & Heading

        Else
            OK = 0
            ' CurrentLine is passed ByRef as the reader's ErrLocation, so whatever location text
            ' the reader leaves behind becomes part of any message shown later.
            ReadGSCPreferencesFromFile(LocalUDT, CurrentLine)
            If OK And Not String.IsNullOrEmpty(CurrentLine) Then GoTo ErrorRecover

            ' On the normal path the file is closed and the routine leaves here, so the message
            ' and default loading under ErrorRecover do not run.
            FileClose(FNum)
            Exit Sub

        End If

ErrorRecover:
        ' The warning and defaults are issued only when input remains. If the heading search has
        ' already reached end of file, the routine just closes the file with no message and no
        ' defaults.
        If Not EOF(FNum) Then

            ErrMsg = "Error reading " & INI_FileName & " custom GSC preferences. "
            ErrMsg = ErrMsg & AFTAppName & " default GSC preferences were used."
            If Not String.IsNullOrEmpty(CurrentLine) Then ErrMsg = ErrMsg & vbNewLine & CurrentLine
            ShowMessage(ErrMsg, MsgBoxStyle.OkOnly, MsgBoxStyle.Critical, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

            ' Defaults are loaded into the module-level GSCData rather than into LocalUDT.
            LoadOptControlDefaults(GSCData, True, False, True, True)

        End If

        ' This is the single close for both the heading-missing path and the error path.
        FileClose(FNum)

    End Sub

    ''' <summary>
    ''' Reads one value per control-data slot of LocalUDT, using the key "GSC Data" joined to ToSTR
    ''' of the slot index. ErrLocation is cleared on entry, so a caller sees only text produced
    ''' during this read.
    ''' </summary>
    Private Sub ReadGSCPreferencesFromFile(ByRef LocalUDT As OptimizationInfo, ByRef ErrLocation As String)

        Dim DataLine As String
        Dim Param As String
        Dim ParamFound As Integer
        Dim OK As Integer
        Dim i As Integer

        ErrLocation = ""
        OK = 0
        ParamFound = 0

        ' Slots run from 1 to NumDOTCtrlData inclusive. If NumDOTCtrlData is zero or negative, the
        ' loop does not run and LocalUDT is unchanged.
        For i = 1 To LocalUDT.NumDOTCtrlData
            Param = "GSC Data" & ToSTR(i)
            GetInputLine(Param, ParamFound, DataLine, ErrLocation)
            If OK And (ParamFound = 0) Then Exit Sub
            ' A slot whose key is absent keeps its existing ParamVal, so a partial file overrides
            ' only the slots it lists.
            If ParamFound > 0 Then
                LocalUDT.DOTCtrlData(i).ParamVal = CDecimalRead(DataLine)
            End If
        Next i

    End Sub


    ''' <summary>
    ''' Fills the solver tolerance, method, relaxation, limit and balance settings of LocalUDT, one
    ''' key at a time, in a fixed order. Each field is overwritten only when its key is found.
    ''' Missing keys leave earlier values, such as defaults already in LocalUDT, in place.
    ''' </summary>
    Private Sub ReadSolutionControlFromFile(ByRef LocalUDT As SolutionInfo, ByRef ErrLocation As String)

        Dim DataLine As String
        Dim Param As String
        Dim ParamFound As Integer
        Dim OK As Integer

        ErrLocation = ""
        OK = 0
        ParamFound = 0

        ' Every key follows the same three steps: name it, fetch it with GetInputLine, and convert
        ' DataLine only if ParamFound is positive. The Exit Sub here and the GoTo ErrorRecover
        ' used later both end the routine, because the label sits at its end.
        Param = "PresTolType"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then Exit Sub
        If ParamFound > 0 Then
            LocalUDT.PressureType = CInteger(DataLine, False)
        End If

        Param = "PresAbsTolType"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.AbsPressureType = CInteger(DataLine, False)
        End If

        Param = "PresAbsTol"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            ' ErrLocation is set to a readable label before the split. Any non-empty value left in
            ' it afterwards stops the read, so later fields keep their prior values and the label
            ' reaches the caller.
            ErrLocation = "Absolute Pressure Tolerance"
            ' SplitValueAndUnits writes both the number and its unit string directly into the two
            ' LocalUDT fields passed ByRef.
            SplitValueAndUnits(DataLine, LocalUDT.AbsPressure, LocalUDT.PressureUnits, ErrLocation)
            If Not String.IsNullOrEmpty(ErrLocation) Then GoTo ErrorRecover
        End If

        Param = "PresRelTol"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.RelPressure = CSingle(DataLine, True, False)
        End If

        Param = "Exhaustive"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.UseExhaustivePressureTolerance = CBoolean(DataLine)
        End If

        Param = "EnthTolType"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.TemperatureEnthalpyType = CInteger(DataLine, False)
        End If

        Param = "EnthAbsTol"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            ErrLocation = "Absolute Temperature Tolerance"
            SplitValueAndUnits(DataLine, LocalUDT.AbsTemperatureEnthalpy, LocalUDT.TemperatureEnthalpyUnits, ErrLocation)
            If Not String.IsNullOrEmpty(ErrLocation) Then GoTo ErrorRecover
        End If

        Param = "EnthRelTol"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.RelTemperatureEnthalpy = CSingle(DataLine, True, False)
        End If

        Param = "FlowTolType"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.FlowType = CInteger(DataLine, False)
        End If

        Param = "FlowAbsTolType"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.AbsFlowType = CInteger(DataLine, False)
        End If

        Param = "FlowAbsTol"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            ErrLocation = "Absolute Flow Tolerance"
            SplitValueAndUnits(DataLine, LocalUDT.AbsFlow, LocalUDT.FlowUnits, ErrLocation)
            If Not String.IsNullOrEmpty(ErrLocation) Then GoTo ErrorRecover
        End If

        Param = "FlowRelTol"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.RelFlow = CSingle(DataLine, True, False)
        End If

        Param = "ConsTolType"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.ConcentrationType = CInteger(DataLine, False)
        End If

        Param = "ConsAbsTol"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            ' Unlike the other value-and-unit keys, a failed split here does not end the read.
            ErrLocation = "Absolute Consentration Tolerance"
            SplitValueAndUnits(DataLine, LocalUDT.AbsConcentration, LocalUDT.ConcentrationUnits, ErrLocation)
            ' The concentration units are forced to "Percent", and reading continues with
            ' ConsRelTol.
            If Not String.IsNullOrEmpty(ErrLocation) Then LocalUDT.ConcentrationUnits = "Percent"
        End If

        Param = "ConsRelTol"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.RelConcentration = CSingle(DataLine, True, False)
        End If

        Param = "Method"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.SolutionMethod = CInteger(DataLine, False)
            ' SolutionMethod is kept within 2 to 7, and any other value becomes 5. For example, a
            ' file value of 1 or 8 is stored as 5, while 6 is kept.
            If (((LocalUDT.SolutionMethod < 2) Or (LocalUDT.SolutionMethod > 7))) Then LocalUDT.SolutionMethod = 5
        End If

        ' Segment Units is read before Segments because the Segments check below compares against
        ' the unit just stored, or against the earlier value if this key is absent.
        Param = "Segment Units"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then

            '**	Accept whatever the user entered.

            LocalUDT.LengthSegmentUnits = DataLine.Trim

        End If

        Param = "Segments"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.LengthSegments = CSingle(DataLine, True, False)
            ' Because of Option Compare Text, "none" or "NONE" also matches. For example, Segments
            ' = 0.5 with units "none" becomes 2, while 0.5 with any other unit string stays 0.5.
            If (LocalUDT.LengthSegments < 1) And (LocalUDT.LengthSegmentUnits = "None") Then LocalUDT.LengthSegments = 2
        End If

        Param = "Mach Size"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.MachSize = CSingle(DataLine, True, False)
        End If

        Param = "IsothermalTemp"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.IsothermalTemperature = CSingle(DataLine, True, False)
        End If

        Param = "IsothermalTempUnits"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then

            '**	Accept whatever the user entered.

            LocalUDT.IsothermalTemperatureUnits = DataLine.Trim

        End If

        Param = "UsePipeIsothermal"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.UsePipeIsothermalWhenAvailable = CBoolean(DataLine)
        End If

        Param = "UseLumpedMethodToInitialize"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.UseLumpedMethodToInitialize = CBoolean(DataLine)
        End If
        ' This runs whether or not the key was found, using the already-clamped SolutionMethod.
        ' With method 6 or 7, a file value of True is still replaced by False.
        If (LocalUDT.SolutionMethod = 6) Or (LocalUDT.SolutionMethod = 7) Then LocalUDT.UseLumpedMethodToInitialize = False

        Param = "RelaxationType"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.RelaxationType = CInteger(DataLine, False)
        End If

        Param = "FlowRelaxation"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.FlowRelaxation = CSingle(DataLine, True, False)
        End If

        Param = "PresRelaxation"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.PressureRelaxation = CSingle(DataLine, True, False)
        End If

        Param = "ResistRelaxation"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.ResistanceRelaxation = CSingle(DataLine, True, False)
        End If

        Param = "TempLimitUpper"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            ErrLocation = "Upper Temperature Limit"
            ' The upper and lower temperature limits write to the same units field, so the unit
            ' from TempLimitLower, read next, replaces this one.
            SplitValueAndUnits(DataLine, LocalUDT.MaxTemperatureLimit, LocalUDT.MaxMinTemperatureLimitUnits, ErrLocation)
            If Not String.IsNullOrEmpty(ErrLocation) Then GoTo ErrorRecover
        End If

        Param = "TempLimitLower"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            ErrLocation = "Lower Temperature Limit"
            SplitValueAndUnits(DataLine, LocalUDT.MinTemperatureLimit, LocalUDT.MaxMinTemperatureLimitUnits, ErrLocation)
            If Not String.IsNullOrEmpty(ErrLocation) Then GoTo ErrorRecover
        End If

        Param = "PresLimitUpper"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            ErrLocation = "Upper Pressure Limit"
            ' The pressure limits also share one units field, so the PresLimitLower unit is the
            ' one that remains.
            SplitValueAndUnits(DataLine, LocalUDT.MaxPressureLimit, LocalUDT.MaxMinPressureLimitUnits, ErrLocation)
            If Not String.IsNullOrEmpty(ErrLocation) Then GoTo ErrorRecover
        End If

        Param = "PresLimitLower"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            ErrLocation = "Lower Pressure Limit"
            SplitValueAndUnits(DataLine, LocalUDT.MinPressureLimit, LocalUDT.MaxMinPressureLimitUnits, ErrLocation)
            If Not String.IsNullOrEmpty(ErrLocation) Then GoTo ErrorRecover
        End If

        Param = "FlowBalance"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.FlowBalance = CBoolean(DataLine)
        End If

        Param = "EnergyBalance"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.EnergyBalance = CBoolean(DataLine)
        End If

        Param = "ConcentrationBalance"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.ConcentrationBalance = CBoolean(DataLine)
        End If

        Param = "Maximum Iterations"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.MaxIterations = CInteger(DataLine, False)
        End If

        Param = "Maximum Local Iterations"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            ' The local-iteration count is converted with CLong rather than CInteger, in the same
            ' way as SolverNonProgress further down.
            LocalUDT.Max_Local_Iterations = CLong(DataLine, False)
        End If

        Param = "MaxLocalIterationRetries"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.MaxLocalIterationRetries = CInteger(DataLine, False)
        End If

        Param = "NumInternalSectionsSimplied"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.NumInternalSectionsForSimpliedMethods = CInteger(DataLine, False)
        End If

        Param = "Local Iteration Tolerance"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.ToleranceOnLocalIteration = CSingle(DataLine, True, False)
        End If

        Param = "SolverNonProgress"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.SolverNonProgressIterations = CLong(DataLine, False)
        End If

        Param = "Keep Iteration History"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.KeepHistory = CInteger(DataLine, False)
        End If

        Param = "Matrix Method"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.MatrixMethod = CInteger(DataLine, False)
        End If

        Param = "GS Relax"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.GSRelax = CSingle(DataLine, True, False)
        End If

        Param = "AutoDetect"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            ' The value read under the AutoDetect key is stored in
            ' MaxIterBetweenFlowChangeLowering. The key name and the field name differ, so search
            ' by the key when tracing file contents.
            LocalUDT.MaxIterBetweenFlowChangeLowering = CInteger(DataLine, False)
        End If

        Param = "AutoRelax"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.UseAutoRelaxWhenFixed = CInteger(DataLine, False)
        End If

        Param = "NumHEXThermSections"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.NumHEXThermSections = CInteger(DataLine, False)
        End If

' This shared exit point does no cleanup. Reaching it early simply leaves any remaining fields
' unread.
ErrorRecover:

    End Sub



    ''' <summary>
    ''' Reads the five non-Newtonian correction and ATKF settings into LocalUDT, in the same
    ''' key-by-key way as the solution-control reader. A missing key leaves its field unchanged.
    ''' </summary>
    Private Sub ReadSystemDataPrefFromFile(ByRef LocalUDT As SystemProperties, ByRef ErrLocation As String)

        Dim DataLine As String
        Dim Param As String
        Dim ParamFound As Integer
        Dim OK As Integer

        ErrLocation = ""
        OK = 0
        ParamFound = 0

        ' The first key uses Exit Sub while the rest jump to ErrorRecover. Both leave the routine
        ' with nothing further done.
        Param = "KCorrectForNonnewtonian"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then Exit Sub
        If ParamFound > 0 Then
            LocalUDT.KCorrectForNonnewtonian = CInteger(DataLine, False)
        End If

        Param = "KCorrectForNonnewtonianMethod"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.KCorrectForNonnewtonianMethod = CInteger(DataLine, False)
        End If

        Param = "KCorrectForNonnewtonianJctsUsed"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.KCorrectForNonnewtonianJctsUsed = CInteger(DataLine, False)
        End If

        Param = "UseATKFInTurbulent"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            ' CBoolean converts the text for this flag, whereas the neighbouring method and option
            ' keys are stored as integers through CInteger.
            LocalUDT.UseATKFInTurbulent = CBoolean(DataLine)
        End If

        Param = "ATKFMethod"
        GetInputLine(Param, ParamFound, DataLine, ErrLocation)
        If OK And (ParamFound = 0) Then GoTo ErrorRecover
        If ParamFound > 0 Then
            LocalUDT.ATKFMethod = CInteger(DataLine, False)
        End If

' This is the end-of-routine label targeted by the early exits above.
ErrorRecover:

    End Sub


End Module
