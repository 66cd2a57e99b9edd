' Loads the per-pipe and per-junction input records of a transient output file into in-memory
' tables, either by reading them from the open file (binary records or text lines) or by
' rebuilding the same tables from the current scenario's pipe and junction objects. Both loaders
' fill PipeInputData, PipeLenElev and JctInputData with a blank entry at index 0, so that file
' index N maps to Item(N), and they record the first record number of each pipe and junction.
' SetupStartingRecPointers works out where the later result sections begin from counts and flags
' already set on the class. The lookup functions then answer from these tables: GetPipeInputValue
' returns single pipe fields, SetUpPipeZSec and GetPipeZSecElev turn segment lengths and
' elevations into station elevations on first use, and the liquid-level functions map a liquid
' mass to an elevation or a station.
Option Strict Off
Option Explicit On

Imports System.IO
Imports C1.Win.C1FlexGrid
Imports System.Text

Partial Friend Class CTransientOutput

#Region "Class variables"

    'The following variables are used to optimize reading from the output file

    'The following variables are used to optimize reading from the output file

    'The following variables are used to hold items from the output file header

#End Region

#Region "Input Data setup"

    ''' <summary>
    ''' Walks the input section record by record, starting just before StartingPipeInputRecord. Each
    ''' pipe takes 10 fixed records followed by a length/elevation pair for each segment. Each
    ''' junction takes 8 fixed records, one record per connected pipe tag, and as many special-value
    ''' records as GetNumJctSpecInputItems gives for its type. In binary mode each value is fetched
    ''' by its record number. In ASCII mode the record numbers are only counted and the values come
    ''' from consecutive lines, so the reads must stay in exactly this order for both modes to
    ''' agree.
    ''' </summary>
    Private Sub ReadInputData()
        'Read input data section from file
        'Pipe, junction, and force set data are all stored in double floating point format
        'The arrays are pre-sorted into order by tag number
        Dim NumSpecInputs As Integer
        Dim JctInputs As JctInputStruct
        Dim PipeInputs As PipeInputStruct
        Dim SingValue As Single
        Dim InputRecNum As Long
        Dim ElevposNumber As Integer
        Dim DelLength As Single
        Dim DelElev As Single
        Dim LenKey As String
        Dim LenElevTuple As Tuple(Of Single, Single)
        Dim pn As Integer
        Dim LineIn As String
        Dim DoubleStr As StringBuilder
        Dim lp As Integer
        Dim TotalPipes As Integer
        Dim TotalJcts As Integer


        'Redim table for storing input record locations
        ReDim PipeInputRec(NumPipesInFile)

        'Determine location of the start of the input record section
        'The input data starts after all the DesignAlert and Transient records and before the Force Set storage area
        InputRecNum = StartingPipeInputRecord - 1

        'Read Pipe input data
        PipeZSecCalculaded = False
        ' Clearing the flag makes GetPipeZSecElev rebuild the station elevations from the new data
        ' on its next call.
        PipeInputData = New List(Of PipeInputStruct)
        PipeLenElev = New Dictionary(Of String, Tuple(Of Single, Single))
        TotalPipes = NumPipesInFile

        ' Index 0 holds an empty placeholder so that Item(pn) lines up with the 1-based pipe index
        ' used by PipeInputRec and PipeIndexTable.
        PipeInputs = New PipeInputStruct
        PipeInputData.Add(PipeInputs)

        For pn = 1 To TotalPipes
            ' The pipe's first record number is stored before any reads. For example, if
            ' InputRecNum is 100 here, this pipe's fixed fields occupy records 101 to 110.
            PipeInputRec(pn) = InputRecNum + 1
            PipeInputs = New PipeInputStruct
            PipeInputs = New PipeInputStruct
            PipeInputs.PipeTag = PipeIndexTable(pn)
            ' Every field is stored as a single-precision value, including tags and counts, which
            ' are converted with CInt after reading. In ASCII mode the text lines are converted
            ' through CSingle or CInt in the same field order.
            If (Not ASCIIFile) Then
                FileGet(OutFileNum, SingValue, InputRecNum + 1)
                PipeInputs.Rho = SingValue
            Else
                LineIn = LineInput(OutFileNum)
                PipeInputs.Rho = CSingle(LineIn, False, False)
            End If
            If (Not ASCIIFile) Then
                FileGet(OutFileNum, SingValue, InputRecNum + 2)
                PipeInputs.Area = SingValue
            Else
                LineIn = LineInput(OutFileNum)
                PipeInputs.Area = CSingle(LineIn, False, False)
            End If
            If (Not ASCIIFile) Then
                FileGet(OutFileNum, SingValue, InputRecNum + 3)
                PipeInputs.HtoP = SingValue
            Else
                LineIn = LineInput(OutFileNum)
                PipeInputs.HtoP = CSingle(LineIn, False, False)
            End If
            If (Not ASCIIFile) Then
                FileGet(OutFileNum, SingValue, InputRecNum + 4)
                PipeInputs.UpJctTag = CInt(SingValue)
            Else
                LineIn = LineInput(OutFileNum)
                PipeInputs.UpJctTag = CInt(LineIn)
            End If
            If (Not ASCIIFile) Then
                FileGet(OutFileNum, SingValue, InputRecNum + 5)
                PipeInputs.DownJctTag = CInt(SingValue)
            Else
                LineIn = LineInput(OutFileNum)
                PipeInputs.DownJctTag = CInt(LineIn)
            End If
            If (Not ASCIIFile) Then
                FileGet(OutFileNum, SingValue, InputRecNum + 6)
                PipeInputs.LenTotFeet = SingValue
            Else
                LineIn = LineInput(OutFileNum)
                PipeInputs.LenTotFeet = CSingle(LineIn, False, False)
            End If
            If (Not ASCIIFile) Then
                FileGet(OutFileNum, SingValue, InputRecNum + 7)
                PipeInputs.NumLenSegs = CInt(SingValue)
            Else
                LineIn = LineInput(OutFileNum)
                PipeInputs.NumLenSegs = CInt(LineIn)
            End If
            If (Not ASCIIFile) Then
                FileGet(OutFileNum, SingValue, InputRecNum + 8)
                PipeInputs.BeginElevFeet = SingValue
            Else
                LineIn = LineInput(OutFileNum)
                PipeInputs.BeginElevFeet = CSingle(LineIn, False, False)
            End If
            If (Not ASCIIFile) Then
                FileGet(OutFileNum, SingValue, InputRecNum + 9)
                PipeInputs.AP = SingValue
            Else
                LineIn = LineInput(OutFileNum)
                PipeInputs.AP = CSingle(LineIn, False, False)
            End If
            If (Not ASCIIFile) Then
                FileGet(OutFileNum, SingValue, InputRecNum + 10)
                PipeInputs.VP = SingValue
            Else
                LineIn = LineInput(OutFileNum)
                PipeInputs.VP = CSingle(LineIn, False, False)
            End If
            ' Moves past the 10 fixed records in one step, because the reads above used offsets 1
            ' to 10 without moving the counter.
            InputRecNum += 10

            ' Each segment adds two records, its length and then its ending elevation. Continuing
            ' the example, a pipe with 3 segments uses records 111 to 116 for them, so the next
            ' pipe begins at 117.
            For ElevposNumber = 1 To PipeInputs.NumLenSegs
                InputRecNum += 1
                If (Not ASCIIFile) Then
                    FileGet(OutFileNum, DelLength, InputRecNum)
                Else
                    LineIn = LineInput(OutFileNum)
                    DelLength = CSingle(LineIn, False, False)
                End If
                InputRecNum += 1
                If (Not ASCIIFile) Then
                    FileGet(OutFileNum, DelElev, InputRecNum)
                Else
                    LineIn = LineInput(OutFileNum)
                    DelElev = CSingle(LineIn, False, False)
                End If
                LenElevTuple = Tuple.Create(DelLength, DelElev)
                ' Keys combine the pipe tag and the 1-based segment number, so tag 12, segment 3
                ' becomes "12:3". Dictionary.Add throws if the same key appears twice, so each
                ' pipe tag may occur only once in the file.
                LenKey = CStr(PipeInputs.PipeTag) & ":" & CStr(ElevposNumber)
                PipeLenElev.Add(LenKey, LenElevTuple)
            Next ElevposNumber

            ' The pipe's ending elevation is the ending elevation of its last segment. If
            ' NumLenSegs is 0 the loop body never runs, and DelElev still holds the value left by
            ' the previous pipe, or 0 for the first pipe.
            PipeInputs.EndElevFeet = DelElev
            PipeInputData.Add(PipeInputs)
        Next pn

        'Read Junction input data
        ReDim JctInputRec(NumJctsInFile)
        ' The junction section starts immediately after the last segment record of the last pipe.
        StartingJctInputRecord = InputRecNum + 1
        JctInputData = New List(Of JctInputStruct)

        TotalJcts = NumJctsInFile
        ' Uses the same index-0 placeholder as the pipes, so Item(pn) matches JctInputRec(pn) and
        ' JctIndexTable(pn).
        JctInputs = New JctInputStruct
        JctInputData.Add(JctInputs)

        ' For example, a pump (2 special values) joined to 2 pipes takes 8 + 2 + 2 = 12 records,
        ' so if its first record is 501 the next junction starts at 513.
        For pn = 1 To TotalJcts
            JctInputRec(pn) = InputRecNum + 1
            JctInputs = New JctInputStruct
            JctInputs = New JctInputStruct
            JctInputs.JctTag = JctIndexTable(pn)
            If (Not ASCIIFile) Then
                FileGet(OutFileNum, SingValue, InputRecNum + 1)
                JctInputs.JctType = CInt(SingValue)
            Else
                LineIn = LineInput(OutFileNum)
                JctInputs.JctType = CInt(LineIn)
            End If
            If (Not ASCIIFile) Then
                FileGet(OutFileNum, SingValue, InputRecNum + 2)
                JctInputs.UpElev = SingValue
            Else
                LineIn = LineInput(OutFileNum)
                JctInputs.UpElev = CSingle(LineIn, False, False)
            End If
            If (Not ASCIIFile) Then
                FileGet(OutFileNum, SingValue, InputRecNum + 3)
                JctInputs.DownElev = SingValue
            Else
                LineIn = LineInput(OutFileNum)
                JctInputs.DownElev = CSingle(LineIn, False, False)
            End If
            If (Not ASCIIFile) Then
                FileGet(OutFileNum, SingValue, InputRecNum + 4)
                JctInputs.Rho = SingValue
            Else
                LineIn = LineInput(OutFileNum)
                JctInputs.Rho = CSingle(LineIn, False, False)
            End If
            If (Not ASCIIFile) Then
                FileGet(OutFileNum, SingValue, InputRecNum + 5)
                JctInputs.SpecCond = CInt(SingValue)
            Else
                LineIn = LineInput(OutFileNum)
                JctInputs.SpecCond = CInt(LineIn)
            End If
            If (Not ASCIIFile) Then
                FileGet(OutFileNum, SingValue, InputRecNum + 6)
                JctInputs.IsExitType = CInt(SingValue)
            Else
                LineIn = LineInput(OutFileNum)
                JctInputs.IsExitType = CInt(LineIn)
            End If
            If (Not ASCIIFile) Then
                FileGet(OutFileNum, SingValue, InputRecNum + 7)
                JctInputs.JctSpecByteFlag = CInt(SingValue)
            Else
                LineIn = LineInput(OutFileNum)
                JctInputs.JctSpecByteFlag = CInt(LineIn)
            End If
            If (Not ASCIIFile) Then
                FileGet(OutFileNum, SingValue, InputRecNum + 8)
                JctInputs.NumPipes = CInt(SingValue)
            Else
                LineIn = LineInput(OutFileNum)
                JctInputs.NumPipes = CInt(LineIn)
            End If
            InputRecNum += 8

            'Save the pipe tag numbers connected to this junction in a string separated by ":" (for proper order)
            DoubleStr = New StringBuilder
            ' The connected pipe tags are kept in stored order and joined with ":" (for instance
            ' "14:27"). GetJctUpOrDownPipeTag later splits this string to find the first and
            ' second pipe. ElevposNumber is reused here only to hold each tag.
            For lp = 1 To JctInputs.NumPipes
                InputRecNum += 1
                If (Not ASCIIFile) Then
                    FileGet(OutFileNum, SingValue, InputRecNum)
                    ElevposNumber = CInt(SingValue)
                Else
                    LineIn = LineInput(OutFileNum)
                    ElevposNumber = CInt(LineIn)
                End If
                If lp = 1 Then
                    DoubleStr.Append(ElevposNumber.ToString)
                Else
                    DoubleStr.Append(":").Append(ElevposNumber.ToString)
                End If
            Next lp
            JctInputs.PipeTagList = DoubleStr.ToString

            'Save the junction special values in a string separated by ":" (for proper order)
            NumSpecInputs = GetNumJctSpecInputItems(JctInputs.JctType)
            ' The number of special values depends on the junction type read above, so JctType
            ' must be read before this loop. Types that GetNumJctSpecInputItems does not list have
            ' no records here and leave JctSpecData empty.
            DoubleStr = New StringBuilder
            For lp = 1 To NumSpecInputs
                InputRecNum += 1
                If (Not ASCIIFile) Then
                    FileGet(OutFileNum, SingValue, InputRecNum)
                Else
                    LineIn = LineInput(OutFileNum)
                    SingValue = CSingle(LineIn, False, False)
                End If
                If lp = 1 Then
                    ' Single.ToString formats each value using the current culture's number
                    ' format.
                    DoubleStr.Append(SingValue.ToString)
                Else
                    DoubleStr.Append(":").Append(SingValue.ToString)
                End If
            Next lp
            JctInputs.JctSpecData = DoubleStr.ToString

            JctInputData.Add(JctInputs)
        Next pn

        'Set location for next data
        StartingTransWHDescRecord = InputRecNum + 1

    End Sub

    ''' <summary>
    ''' Builds the same tables as ReadInputData, but from the scenario's pipe and junction objects
    ''' instead of from the file. DelInputRec advances by the same record counts the file layout
    ''' uses: 10 plus 2 per segment for each pipe, and 8 plus the pipe count plus the special count
    ''' for each junction. As a result, PipeInputRec and JctInputRec still point to where each
    ''' item's records would sit relative to StartingPipeInputRecord. Fields the objects do not
    ''' supply, such as pipe AP and VP, junction Rho and the byte flag, are set to zero.
    ''' </summary>
    Private Sub GetInputDataFromScenario()
        'Setup input data from the current scenario instead of reading it from the output file
        Dim BeginPos As Integer
        Dim DelInputRec As Long
        Dim JctObject As CJctCommon
        Dim InputElement As Integer
        Dim JctInputs As JctInputStruct
        Dim PipeInputs As PipeInputStruct
        Dim SingValue As Single
        Dim ElevFt As Single
        Dim DelLength As Single
        Dim DelElev As Single
        Dim LenKey As String
        Dim LenElevTuple As Tuple(Of Single, Single)
        Dim pn As Integer
        Dim DoubleStr As StringBuilder
        Dim lp As Integer
        Dim PipeObject As CPipe


        'Redim table for storing input record locations
        ReDim PipeInputRec(NumPipesInFile)

        'Read Pipe input data from scenario
        PipeZSecCalculaded = False
        PipeInputData = New List(Of PipeInputStruct)
        PipeLenElev = New Dictionary(Of String, Tuple(Of Single, Single))

        PipeInputs = New PipeInputStruct
        PipeInputData.Add(PipeInputs)
        DelInputRec = 0

        For pn = 1 To NumPipesInFile
            ' DelInputRec is an offset from StartingPipeInputRecord, so the first pipe gets
            ' StartingPipeInputRecord itself, which is the same record ReadInputData would read
            ' first.
            PipeInputRec(pn) = StartingPipeInputRecord + DelInputRec
            PipeInputs = New PipeInputStruct
            PipeInputs = New PipeInputStruct
            PipeInputs.PipeTag = PipeIndexTable(pn)
            ' The file tag is mapped back to the scenario's pipe array position through
            ' PipeIndexFromTag before the pipe object is fetched.
            BeginPos = PipeIndexFromTag(PipeInputs.PipeTag)
            PipeObject = PipeObj(BeginPos)
            PipeInputs.Rho = PipeObject.rho
            ' The area is taken with the solver-reduced diameter option.
            PipeInputs.Area = PipeObject.Area(GlobalMod.diaChangeEnum.diaSolverReduced)
            PipeInputs.HtoP = PipeObject.HToP
            PipeInputs.UpJctTag = PipeObject.UpstreamJctLabel
            PipeInputs.DownJctTag = PipeObject.DownstreamJctLabel
            PipeInputs.LenTotFeet = PipeObject.LengthTotalFeet
            PipeInputs.NumLenSegs = PipeObject.NumLengthSegments
            PipeInputs.BeginElevFeet = PipeObject.BeginElevFeet
            PipeInputs.AP = 0.0!
            PipeInputs.VP = 0.0!
            ' Counts the 10 fixed records the file stores for each pipe, even though nothing is
            ' read here.
            DelInputRec += 10

            'Now load in the section lengths and elevations
            For InputElement = 1 To PipeInputs.NumLenSegs
                DelLength = PipeObject.LengthSegmentLengthFeet(InputElement)
                DelElev = PipeObject.LengthSegmentEndElevFeet(InputElement)
                LenElevTuple = Tuple.Create(DelLength, DelElev)
                LenKey = CStr(PipeInputs.PipeTag) & ":" & CStr(InputElement)
                PipeLenElev.Add(LenKey, LenElevTuple)
                ' Counts two records per segment, matching the length/elevation pair in the file
                ' layout.
                DelInputRec += 2
            Next InputElement

            ' As in ReadInputData, the ending elevation comes from the last segment; with no
            ' segments, DelElev keeps its earlier value.
            PipeInputs.EndElevFeet = DelElev

            PipeInputData.Add(PipeInputs)

            'explicitly clear the reference of the PipeObject
            PipeObject = Nothing
        Next pn

        'Read Junction input data
        ReDim JctInputRec(NumJctsInFile)
        JctInputData = New List(Of JctInputStruct)

        JctInputs = New JctInputStruct
        JctInputData.Add(JctInputs)

        For pn = 1 To NumJctsInFile
            ' Junction record numbers continue from the pipe offsets, so the first junction starts
            ' right after the last pipe's segment records.
            JctInputRec(pn) = StartingPipeInputRecord + DelInputRec
            JctInputs = New JctInputStruct
            JctInputs = New JctInputStruct
            JctInputs.JctTag = JctIndexTable(pn)
            BeginPos = JctIndexFromTag(JctInputs.JctTag)
            JctObject = JctObj(BeginPos)
            JctInputs.JctType = JctObject.JctType
            JctInputs.UpElev = JctObject.JctElevation(1)
            JctInputs.DownElev = JctObject.JctElevation(2)
            JctInputs.Rho = 0.0!
            JctInputs.SpecCond = JctObject.SpecialCondition
            ' Is_Exit_Type is indexed by the scenario position BeginPos, not by the file index pn.
            JctInputs.IsExitType = Is_Exit_Type(BeginPos)
            JctInputs.JctSpecByteFlag = 0
            JctInputs.NumPipes = JctObject.NumberOfPipes
            ' Counts the 8 fixed records the file stores for each junction.
            DelInputRec += 8

            'Save the pipe tag numbers connected to this junction in a string separated by ":" (for proper order)
            DoubleStr = New StringBuilder
            For lp = 1 To JctInputs.NumPipes
                If lp = 1 Then
                    DoubleStr.Append(JctObject.PipeNumber(lp).ToString)
                Else
                    DoubleStr.Append(":").Append(JctObject.PipeNumber(lp).ToString)
                End If
                DelInputRec += 1
            Next lp
            JctInputs.PipeTagList = DoubleStr.ToString

            'Save the junction special values in a string separated by ":" (for proper order)
            DoubleStr = New StringBuilder
            ' Special values are built per type to match the order the file would hold them in. A
            ' pump stores its rated speed followed by a pressure; a valve or spray stores a single
            ' pressure.
            Select Case JctObject.JctType
                Case GlobalMod.JunctionTypeEnum.PUMP
                    ' The pump's second value is the converted pressure only for exit-type
                    ' junctions. Otherwise 0 fills the slot, so the pump always carries two
                    ' values.
                    DoubleStr.Append(JctObject.JPump.RatedSpeed.ToString)
                    If Is_Exit_Type(BeginPos) Then
                        ElevFt = JUNCTION.ConvertExitValueToPressure(BeginPos, JctObject.JPump.SubmergedPumpPressureType, JctObject.JPump.SubmergedPumpPressure, JctObject.JPump.SubmergedPumpPressureUnits, 1)
                        DoubleStr.Append(":").Append(ElevFt.ToString)
                    Else
                        ElevFt = 0.0
                        DoubleStr.Append(":").Append(ElevFt.ToString)
                    End If
                    DelInputRec += 2
                Case GlobalMod.JunctionTypeEnum.VALVE
                    If Is_Exit_Type(BeginPos) Then
                        ElevFt = JUNCTION.ConvertExitValueToPressure(BeginPos, JctObject.JValve.BackPressureType, JctObject.JValve.BackPressure, JctObject.JValve.BackPressureUnits, 2)
                        DoubleStr.Append(ElevFt.ToString)
                    Else
                        ElevFt = 0.0
                        DoubleStr.Append(ElevFt.ToString)
                    End If
                    DelInputRec += 1
                Case GlobalMod.JunctionTypeEnum.SPRAY
                    ElevFt = JUNCTION.ConvertExitValueToPressure(BeginPos, JctObject.JSpray.ExitPressureType, JctObject.JSpray.ExitPressure, JctObject.JSpray.ExitPressureUnits, 2)
                    DoubleStr.Append(ElevFt.ToString)
                    DelInputRec += 1
                ' Surge tanks and weirs add no text, but the offset still advances by their
                ' special count (1 for a surge tank, 2 for a weir). This keeps the record numbers
                ' of the following junctions aligned with the file layout.
                Case GlobalMod.JunctionTypeEnum.SURGE_TANK
                    DelInputRec += GetNumJctSpecInputItems(JctObject.JctType)
                Case GlobalMod.JunctionTypeEnum.WEIR
                    DelInputRec += GetNumJctSpecInputItems(JctObject.JctType)
            End Select
            JctInputs.JctSpecData = DoubleStr.ToString

            JctInputData.Add(JctInputs)

            'explicitly clear the reference of the JctObject
            JctObject = Nothing
        Next pn

    End Sub

#End Region

#Region "Transient variable setup"

    ''' <summary>
    ''' Works out the first record of each result section from the start of the static section and
    ''' the stored counts. Example for the general branch: StartingStaticRecord 1000, with 10 pipes
    ''' at 5 parameters each and 4 junctions at 3 parameters each, gives StartingTransRecord = 1000
    ''' + 50 + 12 = 1062.
    ''' </summary>
    Private Sub SetupStartingRecPointers()
        'Set location for next data
        StartingTransRecord = StartingStaticRecord + (NumPipesInFile * NumParamsPerPipeStatic) + (NumJctsInFile * NumParamsPerJctStatic)

        ' Only Impulse or XStream files with XTSFlag 3 lay out the TransWH, WHSummary,
        ' DesignAlert, ForceSetMaxMin and CostReport sections one after another. Every other file
        ' type leaves all of those starting records equal, so those sections have zero length.
        If (OrigFileAppNum = appNumbers.appNumberImpulse Or OrigFileAppNum = appNumbers.appNumberXStream) And XTSFlag = 3 Then
            'CS file type 3
            StartingTransWHRecord = StartingTransRecord + NumPointsPerCalculationStep
            ' In this layout the transient block holds a single calculation step. The TransWH
            ' block holds every Frequency-th time step plus one more: with NumTimeSteps 95 and
            ' Frequency 10, Int(9.5) + 1 gives 10 steps of NumPointsPerTransWHStep records each.
            StartingWHSummaryRecord = StartingTransWHRecord + (Int(NumTimeSteps / Frequency) + 1) * NumPointsPerTransWHStep
            StartingDesignAlertRecord = StartingWHSummaryRecord + TotalPipeWHSumRecords
            StartingForceSetMaxMinRecord = StartingDesignAlertRecord + TotalNumDARecords
            StartingCostReportRecord = StartingForceSetMaxMinRecord + NumForceSets * NumParmsPerForceSet
        Else
            'Transient file type 1,2,3,4
            If NumTimeSteps > 0 Then
                ' The same step count sizes the transient block here. When NumTimeSteps is 0 or
                ' less, a single step of NumPointsPerCalculationStep records is reserved.
                StartingTransWHRecord = StartingTransRecord + (Int(NumTimeSteps / Frequency) + 1) * NumPointsPerCalculationStep
            Else
                StartingTransWHRecord = StartingTransRecord + NumPointsPerCalculationStep
            End If
            StartingWHSummaryRecord = StartingTransWHRecord
            StartingDesignAlertRecord = StartingWHSummaryRecord
            StartingForceSetMaxMinRecord = StartingDesignAlertRecord
            StartingCostReportRecord = StartingForceSetMaxMinRecord
        End If

    End Sub

    ''' <summary>
    ''' Returns one field of the pipe at file index FilePipeIndex as a Single, so integer fields
    ''' such as tags and segment counts come back converted. Any exception, such as an index outside
    ''' the list, is caught and the function ends without a Return, which yields 0. A PipeParam
    ''' value not listed also yields 0.
    ''' </summary>
    Public Function GetPipeInputValue(ByVal FilePipeIndex As Integer, ByVal PipeParam As PipeInputDataEnum, Optional ByVal SegNum As Long = 0) As Single
        'Retrieve the input value for a Pipe
        'FilePipeIndex is the array index number--that is the index for each property will be the same
        Dim LenKey As String
        Dim KeyUp As String
        Dim KeyDown As String

        Try
            Select Case PipeParam
                Case PipeInputDataEnum.pipeinputTag
                    Return PipeInputData.Item(FilePipeIndex).PipeTag
                Case PipeInputDataEnum.pipeinputRho
                    Return PipeInputData.Item(FilePipeIndex).Rho
                Case PipeInputDataEnum.pipeinputArea
                    Return PipeInputData.Item(FilePipeIndex).Area
                Case PipeInputDataEnum.pipeinputHtoP
                    Return PipeInputData.Item(FilePipeIndex).HtoP
                Case PipeInputDataEnum.pipeinputUpJctTag
                    Return PipeInputData.Item(FilePipeIndex).UpJctTag
                Case PipeInputDataEnum.pipeinputDownJctTag
                    Return PipeInputData.Item(FilePipeIndex).DownJctTag
                Case PipeInputDataEnum.pipeinputLenTotFeet
                    Return PipeInputData.Item(FilePipeIndex).LenTotFeet
                Case PipeInputDataEnum.pipeinputNumLenSegs
                    Return PipeInputData.Item(FilePipeIndex).NumLenSegs
                Case PipeInputDataEnum.pipeinputBeginElevFeet
                    Return PipeInputData.Item(FilePipeIndex).BeginElevFeet
                Case PipeInputDataEnum.pipeinputAP
                    Return PipeInputData.Item(FilePipeIndex).AP
                Case PipeInputDataEnum.pipeinputVapPres
                    Return PipeInputData.Item(FilePipeIndex).VP
                Case PipeInputDataEnum.pipeinputEndElevFeet
                    Return PipeInputData.Item(FilePipeIndex).EndElevFeet
                ' SegNum selects a 1-based segment. With SegNum 0 or negative, the whole pipe
                ' length is returned, and a segment number missing from PipeLenElev gives 0.
                Case PipeInputDataEnum.pipeinputSegLens
                    If SegNum > 0 Then
                        LenKey = CStr(PipeInputData.Item(FilePipeIndex).PipeTag) & ":" & CStr(SegNum)
                        If PipeLenElev.ContainsKey(LenKey) Then
                            Return PipeLenElev(LenKey).Item1
                        Else
                            Return 0
                        End If
                    Else
                        Return PipeInputData.Item(FilePipeIndex).LenTotFeet
                    End If
                ' A SegNum above 0 gives that segment's ending elevation, and 0 gives the pipe's
                ' beginning elevation. A negative SegNum gives the last segment's ending elevation
                ' through the "tag:NumLenSegs" key; for a 3-segment pipe with tag 12, that key is
                ' "12:3".
                Case PipeInputDataEnum.pipeinputSegElevs
                    If SegNum > 0 Then
                        LenKey = CStr(PipeInputData.Item(FilePipeIndex).PipeTag) & ":" & CStr(SegNum)
                        If PipeLenElev.ContainsKey(LenKey) Then
                            Return PipeLenElev(LenKey).Item2
                        Else
                            Return 0
                        End If
                    ElseIf SegNum = 0 Then
                        Return PipeInputData.Item(FilePipeIndex).BeginElevFeet
                    Else
                        KeyUp = CStr(PipeInputData.Item(FilePipeIndex).PipeTag) & ":" & CStr(PipeInputData.Item(FilePipeIndex).NumLenSegs)
                        If PipeLenElev.ContainsKey(KeyUp) Then
                            Return PipeLenElev(KeyUp).Item2
                        Else
                            Return 0
                        End If
                    End If
                Case Else
                    'shouldn't get here
            End Select
        Catch ex As Exception
            'value requested was not in the table--should not happen!
        End Try
    End Function

    ''' <summary>
    ''' Computes the elevation of every computation station of every pipe and caches it in
    ''' PipeZSecDict, keyed by file pipe index. Stations run from 0 to PipeNumComputeSec(index),
    ''' evenly spaced along the pipe's total length, so each list has one more entry than the
    ''' station count. The two end stations take the beginning and ending elevations directly.
    ''' Interior stations are interpolated along the whole pipe when it has one segment, or else
    ''' within the segment that contains the station's distance.
    ''' </summary>
    Private Sub SetUpPipeZSec()
        Dim InputPipeIndex As Integer
        Dim PipeZSecList As List(Of Single)
        Dim BelowZSecNum As Integer
        Dim BelowZSecDistFeet As Single
        Dim ZSecCurrentLen As Single
        Dim BeginElevFeet As Single
        Dim BelowCurrentElevFeet As Single
        Dim AboveCurrentElevFeet As Single
        Dim EndElevFeet As Single
        Dim ZSecCurrentFeet As Single
        Dim SecNum As Integer


        ' Runs once per loaded input set; ReadInputData and GetInputDataFromScenario clear the
        ' flag again.
        If PipeZSecCalculaded Then Exit Sub
        PipeZSecDict = New Dictionary(Of Integer, List(Of Single))
        For InputPipeIndex = 1 To NumPipesInFile
            'Set up storage for values
            PipeZSecList = New List(Of Single)
            'Get beginning and ending elevations of this pipe
            BeginElevFeet = GetPipeInputValue(InputPipeIndex, PipeInputDataEnum.pipeinputBeginElevFeet)
            EndElevFeet = GetPipeInputValue(InputPipeIndex, PipeInputDataEnum.pipeinputEndElevFeet)
            ' The walk state is reset for each pipe and then carried across that pipe's stations,
            ' which works because station distances only increase.
            BelowCurrentElevFeet = BeginElevFeet
            AboveCurrentElevFeet = BeginElevFeet
            BelowZSecDistFeet = 0.0!
            ZSecCurrentLen = 0.0!
            BelowZSecNum = 0
            ZSecCurrentFeet = 0.0!
            For SecNum = 0 To PipeNumComputeSec(InputPipeIndex)
                If SecNum = 0 Then
                    'Set beginning elevation
                    PipeZSecList.Add(BeginElevFeet)
                ElseIf SecNum = PipeNumComputeSec(InputPipeIndex) Then
                    'Set ending elevation
                    PipeZSecList.Add(EndElevFeet)
                Else
                    'Setting a calculation point inside of the ends of the pipe
                    If GetPipeInputValue(InputPipeIndex, PipeInputDataEnum.pipeinputNumLenSegs) = 1 Then
                        ' For a single segment, a level pipe needs no interpolation. Otherwise the
                        ' station index itself is the position between 0 and the station count.
                        If BeginElevFeet = EndElevFeet Then
                            'The pipe is straight so elevation falls on straight line--just set the elevation to the given elevation
                            PipeZSecList.Add(BeginElevFeet)
                        Else
                            PipeZSecList.Add(Interpolate_Y(CSng(SecNum), 0.0!, PipeNumComputeSec(InputPipeIndex), BeginElevFeet, EndElevFeet))
                        End If
                    Else
                        ' Gives the distance of this station from the start of the pipe. A 100 ft
                        ' pipe with 4 stations puts station 1 at 25 ft and station 2 at 50 ft.
                        ZSecCurrentFeet = GetPipeInputValue(InputPipeIndex, PipeInputDataEnum.pipeinputLenTotFeet) * SecNum / PipeNumComputeSec(InputPipeIndex)
                        ' Steps to the next segment until the running total of segment lengths
                        ' reaches the station's distance. The segment's start distance is kept in
                        ' ZSecCurrentLen and its starting elevation in AboveCurrentElevFeet. With
                        ' segments of 30 ft and 70 ft, station 1 (25 ft) stops in segment 1 (0 to
                        ' 30 ft), while station 2 (50 ft) moves on to segment 2 (30 to 100 ft),
                        ' whose starting elevation is segment 1's end. The loop ends only when the
                        ' segment lengths add up to at least the station's distance.
                        Do Until ZSecCurrentFeet <= BelowZSecDistFeet
                            'Points the below values up one and sets the above values so there is a pair to interpolate
                            BelowZSecNum = BelowZSecNum + 1
                            ZSecCurrentLen = BelowZSecDistFeet
                            BelowZSecDistFeet = BelowZSecDistFeet + GetPipeInputValue(InputPipeIndex, PipeInputDataEnum.pipeinputSegLens, BelowZSecNum)
                            AboveCurrentElevFeet = BelowCurrentElevFeet
                            BelowCurrentElevFeet = GetPipeInputValue(InputPipeIndex, PipeInputDataEnum.pipeinputSegElevs, BelowZSecNum)
                        Loop
                        ' Interpolate_Y receives the station distance, the segment's start and end
                        ' distances, and the elevations at those two points.
                        PipeZSecList.Add(Interpolate_Y(ZSecCurrentFeet, ZSecCurrentLen, BelowZSecDistFeet, AboveCurrentElevFeet, BelowCurrentElevFeet))
                    End If
                End If
            Next SecNum
            ' Keys are file pipe indices 1 to NumPipesInFile, the same indices GetPipeZSecElev
            ' looks up.
            PipeZSecDict.Add(InputPipeIndex, PipeZSecList)
        Next InputPipeIndex

        ' The flag is set only after every pipe is built, so an exception part way through leaves
        ' it false and the next call rebuilds everything in a new dictionary.
        PipeZSecCalculaded = True

    End Sub

    ''' <summary>
    ''' Builds the station table on first use and then returns the stored elevation. A pipe index
    ''' not in the table, or a station outside 0 to the station count, returns 0 instead of
    ''' throwing.
    ''' </summary>
    Friend Function GetPipeZSecElev(ByVal FilePipeIndex As Integer, ByVal SecNum As Integer) As Single
        'NOTE: Call SetupTransAnalRecMode (in ReadTransientOutput) before calling this function to setup appropriate starting record pointers
        'Returns the elevation in feet of the center of pipe FilePipeIndex at Station SecNum

        If PipeZSecCalculaded = False Then SetUpPipeZSec()

        'Return the computed value of the point requested
        If PipeZSecDict.ContainsKey(FilePipeIndex) Then
            ' Each list has station count + 1 entries, so SecNum equal to PipeNumComputeSec is the
            ' last valid station.
            If SecNum >= 0 And SecNum < PipeZSecDict.Item(FilePipeIndex).Count Then
                Return PipeZSecDict.Item(FilePipeIndex).Item(SecNum)
            Else
                Return 0
            End If
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Places the liquid surface between the pipe's lower end and its higher end according to how
    ''' full the pipe is by mass. Example: a mass of 30 against 120 when full gives 25%, which is
    ''' passed to Interpolate_Y together with the range 0 to 100 and the end elevations, for
    ''' instance 10 ft and 50 ft. Above 99.9% the higher end's elevation is returned. A zero full
    ''' mass produces a Single infinity or NaN rather than an exception.
    ''' </summary>
    Private Function GetLiquidElevation(ByVal FilePipeIndex As Integer, ByVal LiquidMass As Single, ByVal LiquidMassWhenFull As Single) As Single
        'Returns the elevation in feet of the liquid surface of pipe FilePipeIndex given mass of liquid in the pipe
        'NOTE: Call SetupTransAnalRecMode (in ReadTransientOutput) before calling this function to setup appropriate starting record pointers
        'Uses beginning and ending computation elevations and interpolates between them
        Dim PercentFull As Single
        Dim BeginElevFeet As Single
        Dim EndElevFeet As Single
        Dim LiquidElevFeet As Single

        'Compute percent full
        PercentFull = 100.0! * LiquidMass / LiquidMassWhenFull
        BeginElevFeet = GetPipeInputValue(FilePipeIndex, PipeInputDataEnum.pipeinputBeginElevFeet)
        EndElevFeet = GetPipeInputValue(FilePipeIndex, PipeInputDataEnum.pipeinputEndElevFeet)
        'Find percentage between values and interpolate for value
        If PercentFull > 99.9 Then
            'Pipe is full--use the higher elevation point
            If BeginElevFeet > EndElevFeet Then
                LiquidElevFeet = BeginElevFeet
            Else
                LiquidElevFeet = EndElevFeet
            End If
        Else
            'Pipe is not full--interpolate between high and low elevations
            If BeginElevFeet > EndElevFeet Then
                ' Passing the lower elevation first makes 0% correspond to the lower end,
                ' whichever end of the pipe that is.
                LiquidElevFeet = Interpolate_Y(PercentFull, 0.0!, 100.0!, EndElevFeet, BeginElevFeet)
            Else
                LiquidElevFeet = Interpolate_Y(PercentFull, 0.0!, 100.0!, BeginElevFeet, EndElevFeet)
            End If
        End If
        Return LiquidElevFeet

    End Function

    ''' <summary>
    ''' Returns the station nearest the liquid surface, counted from whichever end is lower. Above
    ''' 99.9% it returns the higher end's station, and below 0.1% the lower end's station. In
    ''' between, the percentage scales the station count: 40% of 10 stations gives 4.0, which
    ''' NearLong converts to a whole station. If that is 4, the result is 4, or 10 - 4 = 6 when the
    ''' beginning is higher. A result of 0 is raised to 1, so a partly filled pipe does not report
    ''' the low end's own station.
    ''' </summary>
    Private Function GetNearestStationForLiquidLevel(ByVal FilePipeIndex As Integer, ByVal LiquidMass As Single, ByVal LiquidMassWhenFull As Single) As Single
        'Returns the station number of the pipe liquid level interior wall when given the mass of liquid in the pipe
        'NOTE: Call SetupTransAnalRecMode (in ReadTransientOutput) before calling this function to setup appropriate starting record pointers
        Dim PercentFull As Single
        Dim BeginElevFeet As Single
        Dim EndElevFeet As Single
        Dim CalcPlace As Single
        Dim LiquidSecNum As Long
        Dim SecNum As Single

        PercentFull = 100.0! * LiquidMass / LiquidMassWhenFull
        BeginElevFeet = GetPipeInputValue(FilePipeIndex, PipeInputDataEnum.pipeinputBeginElevFeet)
        EndElevFeet = GetPipeInputValue(FilePipeIndex, PipeInputDataEnum.pipeinputEndElevFeet)
        If PercentFull > 99.9 Then
            'Pipe is full--use the higher elevation point
            If BeginElevFeet > EndElevFeet Then
                SecNum = 0
            Else
                SecNum = PipeNumComputeSec(FilePipeIndex)
            End If
        ElseIf PercentFull < 0.1 Then
            If BeginElevFeet > EndElevFeet Then
                SecNum = PipeNumComputeSec(FilePipeIndex)
            Else
                SecNum = 0
            End If
        Else
            'Pipe is not full--interpolate between high and low elevations
            CalcPlace = (PercentFull / 100) * PipeNumComputeSec(FilePipeIndex)
            LiquidSecNum = NearLong(CalcPlace, True)
            'Make sure the interior wall pipe station is within the normal ranges
            If LiquidSecNum = 0 Then LiquidSecNum = 1
            If BeginElevFeet > EndElevFeet Then
                SecNum = PipeNumComputeSec(FilePipeIndex) - LiquidSecNum
            Else
                SecNum = LiquidSecNum
            End If
        End If
        Return SecNum

    End Function

    ''' <summary>
    ''' Returns the first (Location 1) or second (Location 2) pipe tag from the junction's
    ''' ":"-joined PipeTagList, in stored order; for "14:27", Location 2 gives 27. Any other
    ''' Location, or a list too short for the entry asked, returns 0. Tags after the second are
    ''' never returned.
    ''' </summary>
    Private Function GetJctUpOrDownPipeTag(ByVal FileJctIndex As Integer, ByVal Location As Integer) As Integer
        Dim InString As String
        Dim InputArray() As String


        InString = JctInputData.Item(FileJctIndex).PipeTagList

        'Separate into string elements
        InputArray = InString.Split(New Char() {":"c})

        If Location = 1 And InputArray.GetUpperBound(0) >= 0 Then
            'Return up pipe location
            Return CInt(InputArray(0))
        ElseIf Location = 2 And InputArray.GetUpperBound(0) >= 1 Then
            'Return down pipe location
            Return CInt(InputArray(1))
        Else
            'Invalid location code
            Return 0
        End If
    End Function

    ''' <summary>
    ''' These counts decide how many special-value records ReadInputData reads for each junction and
    ''' how far GetInputDataFromScenario advances its offset, so they must match the file layout.
    ''' Junction types not listed have no special records.
    ''' </summary>
    Private Function GetNumJctSpecInputItems(ByVal JctType As GlobalMod.JunctionTypeEnum) As Integer
        'NOTE: Does not include water hammer items

        Select Case JctType
            Case JunctionTypeEnum.PUMP
                Return 2    '(Rated speed, Sub. press/Sub. elev.)
            Case JunctionTypeEnum.SURGE_TANK
                Return 1    '(Full Surge tank area)
            Case JunctionTypeEnum.WEIR
                Return 2    '(Flow Rate, Elev of water)
            Case JunctionTypeEnum.VALVE
                Return 1    '(Ending Elev/Water Press. + elev.)
            Case JunctionTypeEnum.SPRAY
                Return 1    '(Water pressure)
            Case Else
                Return 0
        End Select

    End Function

#End Region


End Class
