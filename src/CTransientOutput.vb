Option Strict Off
Option Explicit On

Imports MatLibArrow8V
Imports AFT

Partial Friend Class CTransientOutput
    '==========================================================================
    ' These values were found from the legacy code and will be described as they arise.
    Dim FileVersion As Integer 'Code is written for this file version

    'This variable is used to keep track of output files in cases where there
    ' is a large number of cases run such as scenario manager - when this number
    ' exceeds the max file open constant in VB then the file is opened and closed
    ' for each read out of the file.  If the number becomes larger than the max file
    ' open number then files are closed and flagged as closed with file info exists left
    ' as true so the file can be reopened next time there is need to read from the file.
    Friend FileInfoExists As Boolean

    'Name of output file opened in this object
    Friend OutFileName As String

    'File number that is used for this output file
    Dim OutFileNum As Integer

    ''' <summary>
    ''' When FileInfoExists is True and this is False, the header data is still valid and only the
    ''' file handle has to be reopened before the next read.
    ''' </summary>
    Friend FileIsOpen As Boolean
    '*********************************************************************
    ' Output structure values
    '*********************************************************************
    Dim RecordLength As Integer 'binary file record length
    Dim ASCIIFile As Boolean 'flag if we open file as ASCII or Random access binary output file
    Friend ScenarioIndexForFile As Integer 'Scenario File Num for this Output File
    Dim NumGeneralHeaderLines As Integer

    'This value is required to read the P Ambient table if it exists.  As of May 2003
    ' the pambient table is stored in the first N records of a transient output file
    ' which contain pambient table data.  If this file number is -1 then the pambient
    ' table does not exist in this output file.  This required some re-arhitecture of the
    'storage of the general header.
    Dim NumPAmbientTablePairs As Integer

    ' Tag and Name File Specifics 
    Dim StartingSumTagRecord As Long 'start of pipe/joints tag

    Dim StartingPipeInputRecord As Long 'start of pipe/joints input record
    Dim StartingJctInputRecord As Long

    Dim StartingTransWHDescRecord As Long 'start of pipe/joints Trans WH Configuration Description

    Dim StartingStaticRecord As Long 'start of static 
    Dim StartingTransRecord As Long 'start of transient data
    Dim StartingTransWHRecord As Long
    Dim StartingWHSummaryRecord As Long
    Dim TotalPipeWHSumRecords As Long
    Dim StartingDesignAlertRecord As Long
    Dim StartingForceSetMaxMinRecord As Long
    Dim StartingCostReportRecord As Long

    Dim NumPointsPerCalculationStep As Long 'total number of points per calculation step
    Dim NumPointsPerTransWHStep As Long

    Dim NumWHSummaryRecPerPipe As Long ' number of WH sum records given for each pipe

    'Force set data
    Dim ForcePartOffset As Long

    Dim OrigFileAppNum As GlobalMod.appNumbers
    Dim OrigFileAppVer As Integer


    Dim PipeInputRec() As Long 'array of pipe offsets
    Private PipeInputData As List(Of PipeInputStruct) ' Content of PipeInputRec() but with actual system tag values gathered from JOB file


    Private PipeLenElev As Dictionary(Of String, Tuple(Of Single, Single)) 'Length and Elevation change for pipes
    Private PipeZSecCalculaded As Boolean ' True if pipe section length has been calculated
    Private PipeZSecDict As Dictionary(Of Integer, List(Of Single)) ' Z Position of section length


    Dim JctInputRec() As Long 'array of junction offsets
    Private JctInputData As List(Of JctInputStruct) ' Content of JctInputRec() but with actual system tag values gathered from JOB file

    Dim NumPipesInFile As Integer 'pipes in file
    ''' <summary>
    ''' Maps a pipe tag to the pipe's position in the output file. GetObjIndexFromTag returns the
    ''' stored value directly.
    ''' </summary>
    Friend PipeTagTable As Dictionary(Of Integer, Integer)


    Friend PipeIndexTable As Dictionary(Of Integer, Integer) 'Given a pipe INDEX (1-N) this gives the pipe tag use it as necessary so will lead to the Operator (PipeInputData(Outputfile.PipeIndexTable(PipeIndex - 1).Tag)
    Dim NumParamsPerPipe As Integer 'total number of parameters per pipe
    Dim PipeParamRecOrder() As Integer 'record order of pipe parameters

    Dim NumParamsPerPipeStatic As Integer 'number of static parameters per pipe
    Dim PipeParamRecOrderStatic() As Integer 'record order of static pipe parameters

    Dim NumJctsInFile As Integer 'joints in file
    Friend JctTagTable As Dictionary(Of Integer, Integer)

    Friend JctIndexTable As Dictionary(Of Integer, Integer)
    ' it might be worth changing this to match see PipeInputData().  When the function reading the output file worked out section and
    ' terminal pressure it used the old way of calling them "jct1" and "jct2" and this was determined, much like pipe, by given them
    ' the lowest suitable pipe tag number or jct tag number.  Unlike pipe this number is held in the tag rec order 2 (3rd number)
    ' this mightneed to be changed but unsure right now. PipeIndexTable can be removed from the TO file.
    Dim NumParamsPerJct As Integer 'total number of parameters per joint
    Dim JctParamRecOrder() As Integer 'joint parameter record order
    Dim NumParamsPerJctStatic As Integer 'number of static parameters per joint
    Dim JctParamRecOrderStatic() As Integer 'static joint parameter record order

    Dim NumPumpsInFile As Integer 'pumps in the file
    Dim PumpTagTable As Dictionary(Of Integer, Integer)

    Dim PumpObjIndex() As Integer
    Dim NumParamsPerPump As Integer 'number of parameters per pump
    Dim PumpParamRecOrder() As Integer 'pump parameter record order

    Dim NumValvesInFile As Integer 'valves in the file
    Dim ValveTagTable As Dictionary(Of Integer, Integer)

    Dim ValveObjIndex() As Integer
    Dim NumParamsPerValve As Integer 'number of parameters per valve
    Dim ValveParamRecOrder() As Integer 'valve parameter record order

    Dim NumHexsInFile As Integer 'heat exchangers in the file
    Dim HexTagTable As Dictionary(Of Integer, Integer)

    Dim HexObjIndex() As Integer
    Dim NumParamsPerHex As Integer 'number of parameters per heat exchanger
    Dim HexParamRecOrder() As Integer 'heat exchanger parameter record order

    Dim NumTanksInFile As Integer 'tanks in the file
    Dim TankTagTable As Dictionary(Of Integer, Integer)

    Dim TankObjIndex() As Integer
    Dim NumParamsPerTank As Integer 'number of parameters per tank
    Dim TankParamRecOrder() As Integer 'tank parameter record order


    Dim NumGSCVariables As Integer 'number of variables defined in Goal Seek/Constraint cases
    Dim GSCVariableTags() As Integer
    Dim GSCVariableParamRecOrder() As Integer
    Dim NumGSCGoals As Integer 'number of goals defined in Goal Seek/Constraint cases
    Dim GSCGoalTags() As Integer
    Dim GSCGoalParamRecOrder() As Integer
    Dim NumDataSets As Integer 'number of complete parameter sets

    '*********************************************************************
    ' Miscellaneous file specifics **************
    '*********************************************************************
    Dim VarPropsSetting As GlobalMod.fluidVariablePropertiesEnum 'variable properties setting
    Friend PAmbient As Single 'pressure stored in output file
    Friend PAmbientVariation As Integer
    Private SubZeroDensity As Single 'this value indicates a liquid is changing phase
    Private PAmbientTable As CRawDataSet 'holds vapor or air density tables

    Dim CavitationModelUsed As Integer 'flag for cavitation model
    Dim PipeOutputSupportsPartiallyFull As Integer 'flag if pipe output file supports transient data
    Dim XTSFlag As Integer 'flag if XTS data
    Dim GSCFlag As Integer 'flag if GSC data
    Dim SizingFlag As Integer
    Dim SSLFlag As Integer 'flag to show solids data in ouput file

    '*********************************************************************
    ' Time settings
    '*********************************************************************
    Dim NumTimeSteps As Integer 'time steps in run
    Dim Frequency As Integer 'frequency given with XTS run
    Dim DeltaTime As Single 'change in time given with XTS run
    Dim StartTime As Single 'starting time in seconds
    Dim StopTime As Single 'end time in seconds

    '*********************************************************************
    ' Opt Pipe Related Data
    '*********************************************************************
    Dim NumOptPipesInFile As Integer 'number of optimization pipes in output file
    ''' <summary>
    ''' This is an untyped Hashtable, unlike the Dictionary tag tables above, so values read from it
    ''' need conversion to Integer.
    ''' </summary>
    Dim OptPipeTagTable As Hashtable
    Dim OptPipeObjIndex() As Integer
    Dim NumParamsPerOptPipe As Integer 'number of parameters for each opt pipe
    Dim OptPipeParamRecOrder() As Integer 'this is the order of parameters in the pipe record

    '*********************************************************************
    ' Opt Pump Related Data
    '*********************************************************************
    Dim NumOptPumpsInFile As Integer 'number of optimization pumps in output file
    Dim OptPumpTagTable As Hashtable
    Dim OptPumpObjIndex() As Integer
    Dim NumParamsPerOptPump As Integer 'number of parameters for each opt pump
    Dim OptPumpParamRecOrder() As Integer 'this is the order of parameters in the pump record

    '*********************************************************************
    ' Opt CV Related Data
    '*********************************************************************
    Dim NumOptCVsInFile As Integer 'number of optimization cvs in output file
    Dim OptCVTagTable As Hashtable
    Dim OptCVObjIndex() As Integer
    Dim NumParamsPerOptCV As Integer 'number of parameters for each opt cv
    Dim OptCVParamRecOrder() As Integer 'this is the order of parameters in the cv record

    '*********************************************************************
    ' Opt GenJct Related Data
    '*********************************************************************
    Dim NumOptGenJctsInFile As Integer 'number of optimization genjcts in output file
    Dim OptGenJctTagTable As Hashtable
    Dim OptGenJctObjIndex() As Integer
    Dim NumParamsPerOptGenJct As Integer 'number of parameters for each opt genjct
    Dim OptGenJctParamRecOrder() As Integer 'this is the order of parameters in the genjct record

    '*********************************************************************
    ' Solids structure values
    '*********************************************************************
    Dim NumParamsPerSlurry As Integer
    Dim SlurryParamRecOrder() As Integer

    '*********************************************************************
    ' Pure fluid structure values
    '*********************************************************************
    Dim FileFluidSource As Integer
    Dim NumPureFluidsInFile As Integer
    ''' <summary>
    ''' Indexed from 1 to NumPureFluidsInFile in GetFluidObjectFromIR, so index 0 is not searched.
    ''' </summary>
    Dim PureFluidID() As Long 'array of fluid IDs
    ''' <summary>
    ''' ClearFileInfoData resets this to 1, not 0.
    ''' </summary>
    Dim PureFluidIDSplitCount As Integer

    '*********************************************************************
    ' Pipe/Jct Pure fluid structures
    '*********************************************************************
    Dim NumFluidPramsPerPipe As Integer 'number of pure fluid paramters per pipe
    Dim FluidPipeParamID() As Integer 'indicates what physical properties are saved in the file

    Dim NumFluidPramsPerJct As Integer 'number of pure fluid paramters per joint
    Dim FluidJctParamID() As Integer 'indicates what physical properties are saved in the file

    '*********************************************************************
    ' Stuff that is returned from an output file info
    '*********************************************************************
    Dim PipeStartRec() As Long
    Dim JctStartRec() As Long
    Friend PipeNumComputeSec() As Integer

    '*********************************************************************
    Dim PipeWHSumStartRec() As Long 'word high summary record arrangement
    Friend PipeTransWHOutType() As Integer 'Transient Output WH output type
    Friend PipeNumOutputSections() As Integer 'Transient Output WH output type
    ''' <summary>
    ''' The first index is the pipe tag and the second is the section number, so both dimensions
    ''' must be large enough for the highest tag and section used.
    ''' </summary>
    Friend PipeSecNums(,) As Integer 'Pipe Section numbers 1D Pipetag 2D Pipe section number
    Dim JctNumTransWHParams() As Integer 'Transient number of WH parameters
    '*********************************************************************
    ' File Versions 6.1 and later Version Values
    '*********************************************************************
    Dim WritePressure As Boolean
    Dim WriteFlowUp As Boolean
    Dim WriteFlowDown As Boolean
    Dim WriteVaporVolume As Boolean
    Dim WriteReynoldNumUp As Boolean
    Dim WriteReynoldNumDown As Boolean

    '*********************************************************************
    ' File Versions 9.0 and later Version Values
    '*********************************************************************

    Dim TotalNumDARecords As Integer
    Dim NumForceSets As Integer
    Dim NumParmsPerForceSet As Integer
    Dim ForceSetIDs() As Integer

    '*********************************************************************
    ' File Versions 9.1 and later Version Values
    '*********************************************************************

    Dim NumParamsPerPipeCostReport As Integer
    Dim PipeParamRecOrderCostReport() As Integer
    Dim NumParamsPerJctCostReport As Integer
    Dim JctParamRecOrderCostReport() As Integer


    'temporary values since old keep from the III release give us the NumTransWHParams per job not per Pipe or Jct
    '*********************************************************************
    ' Last Record from the local(old) GetOutputFileInfo() routine.
    ' - this had some strnage code that recalulated the end of the file because
    '   it would appear sometimes the file did not record the end in the file.
    '   This has now been fixed in the writing routines so this should not occur
    '   but tha data is computer here for backwards compatibility.
    '*********************************************************************
    Friend LastRecord As Long '  'Added during Ver 3. Speed.



    '**************************************************************************
    '* CheckMultiScenFile
    '*
    '* Checks that the current file's time stamp values match those passed in.
    '* Returns a multi-scen error msg if they don't.
    '*
    '* Note - This could be revised so that the time step values don't have
    '*        to be an exact match. The extent to which that would be done,
    '*        and for what is it worth, is uncertain.
    '**************************************************************************
    Friend Function CheckMultiScenFile(ByRef CheckSteps As Integer, ByRef CheckFrequency As Integer, ByRef CheckStart As Single, ByRef CheckDeltaTime As Single) As GlobalMod.MultiScenErrorEnum

        ' The result stays multiscenerrorNone unless one of the checks below fails.
        Dim returnVal As GlobalMod.MultiScenErrorEnum = GlobalMod.MultiScenErrorEnum.multiscenerrorNone

        ' The checks run in a fixed order and only the first mismatch is reported, so a file that
        ' differs in both step count and delta time returns only the step error. Each value must
        ' match exactly, including the two Single values, so a start time of 0.1 against 0.1000001
        ' counts as a mismatch. StopTime is not compared.
        If (NumTimeSteps <> CheckSteps) Then
            returnVal = GlobalMod.MultiScenErrorEnum.multiscenerrorXTSSteps
        ElseIf (Frequency <> CheckFrequency) Then
            returnVal = GlobalMod.MultiScenErrorEnum.multiscenerrorXTSFrequency
        ElseIf (StartTime <> CheckStart) Then
            returnVal = GlobalMod.MultiScenErrorEnum.multiscenerrorXTSStartTime
        ElseIf (DeltaTime <> CheckDeltaTime) Then
            returnVal = GlobalMod.MultiScenErrorEnum.multiscenerrorXTSDeltaTime
        End If

        ' Assigning to the function name sets the return value, the same as Return returnVal.
        CheckMultiScenFile = returnVal

    End Function

    'Clear the file information since scenario mgr full load case can pass out of R3 cases without reading anything else
    Friend Sub ClearFileInfoData()
        ' Only counts, starting records, flags and time settings are reset here. The offset
        ' arrays, tag tables and pipe and junction input lists keep their contents.
        NumGeneralHeaderLines = 0


        ' A zero starting record means the section position has not been read. The pipe and
        ' junction input starting records, the force set record and TotalPipeWHSumRecords are not
        ' reset.
        StartingSumTagRecord = 0
        StartingTransWHDescRecord = 0
        StartingStaticRecord = 0
        StartingTransRecord = 0
        StartingTransWHRecord = 0
        StartingWHSummaryRecord = 0
        StartingDesignAlertRecord = 0
        StartingCostReportRecord = 0
        NumPointsPerCalculationStep = 0
        NumPointsPerTransWHStep = 0
        NumWHSummaryRecPerPipe = 0
        NumPipesInFile = 0
        NumParamsPerPipe = 0
        NumParamsPerPipeStatic = 0
        NumJctsInFile = 0
        NumParamsPerJct = 0
        NumParamsPerJctStatic = 0
        NumPumpsInFile = 0
        NumParamsPerPump = 0
        NumValvesInFile = 0
        NumParamsPerValve = 0
        NumHexsInFile = 0
        NumParamsPerHex = 0
        NumTanksInFile = 0
        NumParamsPerTank = 0
        NumGSCVariables = 0
        NumGSCGoals = 0
        NumDataSets = 0
        XTSFlag = 0
        GSCFlag = 0
        SizingFlag = 0
        NumTimeSteps = 0
        Frequency = 0
        DeltaTime = 0
        StartTime = 0
        StopTime = 0
        NumOptPipesInFile = 0
        NumParamsPerOptPipe = 0
        NumOptPumpsInFile = 0
        NumParamsPerOptPump = 0
        NumOptCVsInFile = 0
        NumParamsPerOptCV = 0
        NumOptGenJctsInFile = 0
        NumParamsPerOptGenJct = 0
        SSLFlag = 0
        NumParamsPerSlurry = 0
        FileFluidSource = 0
        NumPureFluidsInFile = 0
        NumFluidPramsPerPipe = 0
        NumFluidPramsPerJct = 0
        ' PureFluidIDSplitCount resets to 1, not 0, unlike the other counts here. Code that
        ' divides by it or loops up to it therefore still sees at least one split after a clear.
        PureFluidIDSplitCount = 1
        NumParamsPerPipeCostReport = 0
        NumParamsPerJctCostReport = 0
        NumForceSets = 0
        NumParmsPerForceSet = 0
        LastRecord = 0
        ' FileInfoExists is cleared last, so the object reads as having no file info only once
        ' every count above has been zeroed.
        FileInfoExists = False
    End Sub

    'Convert a informal binary file to an ascii text file.  This functions as a simple printf
    Friend Sub dbgConvertFileToASCII()


        ' FreeFile gives a file number not in use at that moment, so the dump does not clash with
        ' OutFileNum or with other open output files.
        Dim savefile As Integer = FreeFile()

        Dim CurrentRecord As Long 'Current record loaded
        ' Holds each record as a Single despite its name, so the dump prints numbers.
        Dim TempStr As Single 'Value read from the file for each record

        ' Output mode overwrites any existing transout.asc, so each call leaves only the latest
        ' dump.
        FileOpen(savefile, CommonFiles.BuildFilePath("transout.asc", 7, 0), OpenMode.Output)
        Try

        'Print out the file info
        PrintLine(savefile, "File Version = " & ToSTR(FileVersion))

        PrintLine(savefile, "# Pipes = " & ToSTR(NumPipesInFile))
        PrintLine(savefile, "# Pipe Params = " & ToSTR(NumParamsPerPipe))
        PrintLine(savefile, "# Pipe Static Params = " & ToSTR(NumParamsPerPipeStatic))

        PrintLine(savefile, "# Jcts = " & ToSTR(NumJctsInFile))
        PrintLine(savefile, "# Jct Params = " & ToSTR(NumParamsPerJct))
        PrintLine(savefile, "# Jct Static Params = " & ToSTR(NumParamsPerJctStatic))

        PrintLine(savefile, "# Compressors/Fans = " & ToSTR(NumPumpsInFile))
        PrintLine(savefile, "# Compressors/Fan Params = " & ToSTR(NumParamsPerPump))
        PrintLine(savefile, "# Valves = " & ToSTR(NumValvesInFile))
        PrintLine(savefile, "# Valve Params = " & ToSTR(NumParamsPerValve))
        PrintLine(savefile, "# Hex = " & ToSTR(NumHexsInFile))
        PrintLine(savefile, "# Hex Params = " & ToSTR(NumParamsPerHex))
        PrintLine(savefile, "# Tanks = " & ToSTR(NumTanksInFile))
        PrintLine(savefile, "# Tank Params = " & ToSTR(NumParamsPerTank))

        PrintLine(savefile, "# Variables = " & ToSTR(NumGSCVariables))
        PrintLine(savefile, "# Goals = " & ToSTR(NumGSCGoals))

        PrintLine(savefile, "# Opt Pipes = " & ToSTR(NumOptPipesInFile))
        PrintLine(savefile, "# Opt Pipes Params = " & ToSTR(NumParamsPerOptPipe))
        PrintLine(savefile, "# Opt Compresssors/Fans = " & ToSTR(NumOptPumpsInFile))
        PrintLine(savefile, "# Opt Compresssors/Fan Params = " & ToSTR(NumParamsPerOptPump))
        PrintLine(savefile, "# Opt CVs = " & ToSTR(NumOptCVsInFile))
        PrintLine(savefile, "# Opt CV Params = " & ToSTR(NumParamsPerOptCV))
        PrintLine(savefile, "# Opt Gen Jcts = " & ToSTR(NumOptGenJctsInFile))
        PrintLine(savefile, "# Opt Gen Jct Params = " & ToSTR(NumParamsPerOptGenJct))

        PrintLine(savefile, "# Slurry Params = " & ToSTR(NumParamsPerSlurry))

        PrintLine(savefile, "# Chempak Fluids = " & ToSTR(NumPureFluidsInFile))
        PrintLine(savefile, "# Pipe Fluid Params = " & ToSTR(NumFluidPramsPerPipe))
        PrintLine(savefile, "# Jct Fluid Params = " & ToSTR(NumFluidPramsPerJct))
        PrintLine(savefile, "# Pipe Cost Params = " & ToSTR(NumParamsPerPipeCostReport))
        PrintLine(savefile, "# Jct Cost Params = " & ToSTR(NumParamsPerJctCostReport))

        PrintLine(savefile, "NumDataSets = " & ToSTR(NumDataSets))
        PrintLine(savefile, "NumTimeSteps = " & ToSTR(NumTimeSteps))
        PrintLine(savefile, "Frequency = " & ToSTR(Frequency))
        PrintLine(savefile, "DeltaTime = " & ToSTR(DeltaTime))
        PrintLine(savefile, "StartTime = " & ToSTR(StartTime))
        PrintLine(savefile, "StopTime = " & ToSTR(StopTime))

        PrintLine(savefile, "NumGeneralHeaderLines = " & ToSTR(NumGeneralHeaderLines))

        PrintLine(savefile, "NumPAmbientTablePairs = " & ToSTR(NumPAmbientTablePairs))

        PrintLine(savefile, "StartingStaticRecord = " & ToSTR(StartingStaticRecord))
        PrintLine(savefile, "StartingTransRecord = " & ToSTR(StartingTransRecord))
        PrintLine(savefile, "StartingTransWHRecord = " & ToSTR(StartingTransWHRecord))
        PrintLine(savefile, "StartingWHSummaryRecord = " & ToSTR(StartingWHSummaryRecord))
        PrintLine(savefile, "StartingDesignAlertRecord = " & ToSTR(StartingDesignAlertRecord))
        PrintLine(savefile, "StartingForceSetMaxMinRecord = " & ToSTR(StartingForceSetMaxMinRecord))
        PrintLine(savefile, "StartingCostReportRecord = " & ToSTR(StartingCostReportRecord))

        PrintLine(savefile, "NumPointsPerCalculationStep = " & ToSTR(NumPointsPerCalculationStep))
        PrintLine(savefile, "NumPointsPerTransWHStep = " & ToSTR(NumPointsPerTransWHStep))

        PrintLine(savefile, "NumWHSummaryRecPerPipe = " & ToSTR(NumWHSummaryRecPerPipe))

        PrintLine(savefile, "=========================================")

        ' Random access records are numbered from 1, so the counter starts at 0 and is incremented
        ' before each read.
        CurrentRecord = 0
        ' OutFileNum must already be open in random access mode before this runs, because EOF and
        ' FileGet are called on it directly. Reading goes on until the end of that file, so a
        ' large output file gives an equally long dump.
        Do While Not EOF(OutFileNum)

            CurrentRecord = CurrentRecord + 1
            ' Each record is read as a Single whatever it holds, so integer or long fields show up
            ' as float values in the dump. Record n starts at byte (n - 1) * record length + 1, so
            ' with a 4-byte record length record 3 starts at byte 9.
            FileGet(OutFileNum, TempStr, CurrentRecord)

            PrintLine(savefile, "Rec " & ToSTR(CurrentRecord) & ": " & TempStr)

        Loop

        ' Only the dump file is closed here. OutFileNum stays open with its position at the end of
        ' the file.
        Finally
            FileClose(savefile)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the position of a tagged object in the output file for the given object type. Both
    ''' ByRef arguments are only read.
    ''' </summary>
    Friend Function GetObjIndexFromTag(ByRef ObjectType As GlobalMod.TransObjTypeEnum, ByRef Tag As Integer, Optional ByVal SuggestedIndex As Integer = 0) As Integer
        'Returns the position of the object in the output file
        'SuggestedIndex allows a guess to be made on the position which can increase time if it turns out to be correct.
        'This last feature really does save time with multiple scenario cases.
        If GlobalMod.EXE_Mode Then
            ' In EXE mode any runtime error inside this lookup is skipped and execution carries on
            ' at the next statement, so a failed lookup falls through to return 0 instead of
            ' raising.
            On Error Resume Next
        End If

        Dim Result As Integer = 0

        Select Case ObjectType
            ' Slurry objects are looked up in the pipe tag table, so a slurry tag gives the same
            ' file position as the pipe with that tag.
            Case GlobalMod.TransObjTypeEnum.TransObjTypePipe, GlobalMod.TransObjTypeEnum.TransObjTypeSlurry

                ' The Nothing and ContainsKey checks mean an unloaded table or an unknown tag
                ' falls through to the default result instead of throwing.
                If PipeTagTable Is Nothing = False AndAlso PipeTagTable.ContainsKey(Tag) = True Then
                    Return PipeTagTable(Tag)
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeJct

                If JctTagTable Is Nothing = False AndAlso JctTagTable.ContainsKey(Tag) = True Then
                    Return JctTagTable(Tag)
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypePump
                If PumpTagTable Is Nothing = False AndAlso PumpTagTable.ContainsKey(Tag) = True Then
                    Return PumpTagTable(Tag)
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeValve
                If ValveTagTable Is Nothing = False AndAlso ValveTagTable.ContainsKey(Tag) = True Then
                    Return ValveTagTable(Tag)
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeHex
                If HexTagTable Is Nothing = False AndAlso HexTagTable.ContainsKey(Tag) = True Then
                    Return HexTagTable(Tag)
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeTank
                If TankTagTable Is Nothing = False AndAlso TankTagTable.ContainsKey(Tag) = True Then
                    Return TankTagTable(Tag)
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeOptPipe
                If OptPipeTagTable Is Nothing = False AndAlso OptPipeTagTable.ContainsKey(Tag) = True Then
                    ' The optimization tables are Hashtables, so their values come back as Object
                    ' and are converted with CInt. The other object types use typed dictionaries
                    ' and need no conversion.
                    Return CInt(OptPipeTagTable.Item(Tag))
                End If


            Case GlobalMod.TransObjTypeEnum.TransObjTypeOptPump
                If OptPumpTagTable Is Nothing = False AndAlso OptPumpTagTable.ContainsKey(Tag) = True Then
                    Return CInt(OptPumpTagTable.Item(Tag))
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeOptCV
                If OptCVTagTable Is Nothing = False AndAlso OptCVTagTable.ContainsKey(Tag) = True Then
                    Return CInt(OptCVTagTable.Item(Tag))
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeOptGenJct
                If OptGenJctTagTable Is Nothing = False AndAlso OptGenJctTagTable.ContainsKey(Tag) = True Then
                    Return CInt(OptGenJctTagTable.Item(Tag))
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeChempakIR
                If GlobalMod.EXE_Mode = False Then
                End If

        End Select
        ' 0 is returned when the table is Nothing, when the tag is absent or when the type has no
        ' case here. Callers must treat 0 as not found, since positions found in the tables are
        ' returned unchanged.
        Return Result
    End Function

    ''' <summary>
    ''' Returns the 1-based position of a fluid in PureFluidID whose ID equals Tag, or 0 if there is
    ''' none.
    ''' </summary>
    Private Function GetFluidObjectFromIR(ByRef Tag As Long, Optional ByVal SuggestedIndex As Integer = 0) As Integer
        Dim Result As Integer = 0
        'Returns the position of the chempak fluid object in the file based on IR Number
        'SuggestedIndex allows a guess to be made on the position which can increase time if it turns out to be correct.
        'This last feature really does save time with multiple senario cases of a single scenario case with partial load

        'Fluids
        If (SuggestedIndex > 0) Then
            'has something been passed in?
            If (PureFluidID(SuggestedIndex) = Tag) Then
                Return SuggestedIndex
            End If
        End If
        ' This is a linear scan over positions 1 to NumPureFluidsInFile, and the first matching ID
        ' wins when IDs repeat. With no fluids in the file the loop never runs and 0 is returned.
        For index = 1 To NumPureFluidsInFile
            If (PureFluidID(index) = Tag) Then
                Result = index
                Exit For
            End If
        Next
        Return Result
    End Function


End Class
