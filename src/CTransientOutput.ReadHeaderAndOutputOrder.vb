Option Strict Off
Option Explicit On

Partial Friend Class CTransientOutput

    'all implementation and properties are considered private unless otherwise noted

    'File version number

    'File Number of currently opened output file for that reading or writing

    'Set true to write results file as ASCII text.

    'File Header Information

    'Number of data points per calculations step

    'Component global data
    'Pipes
    'Number of pipes
    'Number of parameters on file for each Pipe Object
    'Order and location of pipe parameters in output array
    'Number of parameters on file for each Pipe Object that are static, that is, do not change but only need to be written once
    'Includes parameters of class = archivelevelStaticArea and those that may change at element level but not over time if fluid properties are constant

    'Junctions
    'Number of junctions
    'Number of parameters on file for each junction object
    'Order and location of jct parameters in output array
    'Number of parameters on file for each Jct Object that are static, that is, do not change but only need to be written once
    'Includes parameters of class = archivelevelStaticArea and those that may change at element level but not over time if fluid properties are constant

    'Pumps
    'Number of Pumps
    'Number of parameters on file for each pump object
    'Order and location of pump parameters in output array

    'Valves
    'Number of valves
    'Number of parameters on file for each valve object
    'Order and location of valve parameters in output array

    'Heat Exchangers
    'Number of Heat Exchangers
    'Number of parameters on file for each Heat Exchanger object
    'Order and location of Heat Exchanger parameters in output array

    'Tanks
    'Number of Tanks
    'Number of parameters on file for each Tank object
    'Order and location of Tank parameters in output array

    'GSC

    'Force Data
    'fluid variable property model  setting 1 = VarProperty model; 0 = Not variable props 

    'Ambient pressure for gage pressure <-> absolute pressure corrections used in the pressure drop or heat calculations (Pa)

    'Variation of PAmbient

    'Density for fluid when enthalpy is less than zero, that is, it is sub-zero density, that is, at 0 K temperature. (kg/m^3)
    'Specifed tabular values of PAmbient vs time


    'Determines which cavitation model was used to determine cav and pressure for current run 1 is ANSI 2 is VDI

    'Does the pipe output parameters support both fully and partially fill regimes

    'Transient Extended Time Simulation Flag
    'Global Spread Calc Enabled

    'Sizing calculations enabled 1 = yes 0 = no

    'Slurry flow calculations enabled 1 = yes 2 = no

    'Solve control data
    'Total number of time points
    'Calculation frequency factor
    'Time step size (sec.)
    'Start and stop time (sec.)

    'Optimization data 
    'Number of optimized pipes 
    'Number of parameters on file for each optimized pipe object
    'Order and location of pipe parameters in output array
    'Number of optimized pumps
    'Number of parameters on file for each optimized pump object
    'Number of optimization control valves
    'Number of parameters on file for each optimization control valve object
    'Number of optimization general junctions
    'Number of parameters on file for each optimization general junction object

    'Slurry data
    'Number of slurry parameters

    'Fluid data
    'Fluid source
    'Number of pure fluids in file
    'System IDs for each pure fluid in file
    'Number of fluid parameters per pipe
    'Fluid parameters per pipe
    'Number of fluid parameters per junction
    'Fluid parameters per junctions

    'Design Alert
    'Total number of needed DA order and location of Design Alert parameters in output array

    'Force data

    '-----Cost Report ------------

    'Cost report parameters for pipes

    'Cost report parameters for junctions


    ''' <summary>
    ''' Fills the header fields from the open results file. Returns False for an unknown file
    ''' version, or when a read fails while EXE_Mode is set. Fields assigned before a failure
    ''' keep those values.
    ''' </summary>
    Private Function ReadHeaderInfo() As Boolean
        'read header information for the file.

        Dim LoopIndex As Integer
        ' Only filled for version 4 files. Later tests of it are always paired with
        ' FileVersion = 4.
        Dim AppNumberWritten As appNumbers
        Dim VersionWritten As Single
        Dim TotalRecords As Integer

        Dim HeaderInfo() As Single
        Dim sTemp As String
        Dim ErrorReading As Boolean
        Dim PAmbVal As Single
        Dim PAmbTabTime As Single

        'error handler in case file is empty
        If EXE_Mode Then On Error GoTo ReadError

        ' Sized for the largest header (55 fields) so the element index equals the record
        ' number. Elements 0 and 1 are never filled here.
        ReDim HeaderInfo(55)

        'initialize number of general header lines and number of pamb table pairs
        GetVersion()
        ' Header length grows with each file version as fields are appended. Version 1 gives
        ' 0, so the read loop does not run and every field below reads as 0. Any version
        ' outside 1 to 11 returns False before anything is read.
        Select Case FileVersion
            Case 1
                NumGeneralHeaderLines = 0
            Case 2
                NumGeneralHeaderLines = 31
            Case 3
                NumGeneralHeaderLines = 39
            Case 4
                'find out which application wrote this file to determine the length of the header depending on whether fathom wrote it or arrow wrote it
                GetAppNumAndVersionWritten(AppNumberWritten, VersionWritten)
                ' Version 4 headers differ by writer. Arrow files carry two more fields (42
                ' and 43, fluid data) than Fathom files.
                Select Case AppNumberWritten
                    Case appNumbers.appNumberFathom
                        NumGeneralHeaderLines = 41
                    Case appNumbers.appNumberArrow
                        NumGeneralHeaderLines = 43
                End Select
            Case 5
                NumGeneralHeaderLines = 47
            Case 6
                NumGeneralHeaderLines = 50
            Case 7
                NumGeneralHeaderLines = 52
            Case 8
                NumGeneralHeaderLines = 53
            Case 9
                NumGeneralHeaderLines = 55
            Case 10 '10 and 11 have the same size GNH 
                NumGeneralHeaderLines = 55
            Case 11
                NumGeneralHeaderLines = 55
            Case Else
                ReadHeaderInfo = False
                Exit Function
        End Select

        ErrorReading = False

        'read file header data
        For LoopIndex = 2 To NumGeneralHeaderLines
            ' Binary reads address records directly. ASCII reads are sequential, so the read
            ' position must already be on the second line.
            If (Not ASCIIFile) Then
                'binary file
                FileGet(OutFileNum, HeaderInfo(LoopIndex), LoopIndex)
            Else
                'ascii file
                sTemp = LineInput(OutFileNum)
                ' Implicit string to Single conversion. A non-numeric line raises an error.
                HeaderInfo(LoopIndex) = sTemp
            End If
        Next LoopIndex

        ' Fields 5 to 31 exist in every version that has a header. Later blocks are read only
        ' when the version guarantees the field positions.
        NumPipesInFile = CInt(HeaderInfo(5))
        NumParamsPerPipeStatic = CommonNumbers.CInteger(HeaderInfo(6), ErrorReading)
        NumParamsPerPipe = CommonNumbers.CInteger(HeaderInfo(7), ErrorReading)
        NumJctsInFile = CInt(HeaderInfo(8))
        NumParamsPerJctStatic = CommonNumbers.CInteger(HeaderInfo(9), ErrorReading)
        NumParamsPerJct = CommonNumbers.CInteger(HeaderInfo(10), ErrorReading)
        NumPumpsInFile = CInt(HeaderInfo(11))
        NumParamsPerPump = CommonNumbers.CInteger(HeaderInfo(12), ErrorReading)
        NumValvesInFile = CInt(HeaderInfo(13))
        NumParamsPerValve = CommonNumbers.CInteger(HeaderInfo(14), ErrorReading)
        NumHexsInFile = CInt(HeaderInfo(15))
        NumParamsPerHex = CommonNumbers.CInteger(HeaderInfo(16), ErrorReading)
        NumTanksInFile = CInt(HeaderInfo(17))
        NumParamsPerTank = CommonNumbers.CInteger(HeaderInfo(18), ErrorReading)
        NumGSCVariables = CInt(HeaderInfo(19))
        NumGSCGoals = CInt(HeaderInfo(20))
        NumDataSets = CInt(HeaderInfo(21))
        VarPropsSetting = CommonNumbers.CInteger(HeaderInfo(22), ErrorReading)
        PAmbient = CSng(HeaderInfo(23))
        XTSFlag = CommonNumbers.CInteger(HeaderInfo(24), ErrorReading)
        GSCFlag = CommonNumbers.CInteger(HeaderInfo(25), ErrorReading)
        SizingFlag = CommonNumbers.CInteger(HeaderInfo(26), ErrorReading)
        NumTimeSteps = CInt(HeaderInfo(27))
        Frequency = CInt(HeaderInfo(28))
        DeltaTime = CSng(HeaderInfo(29))
        StartTime = CSng(HeaderInfo(30))
        StopTime = CSng(HeaderInfo(31))

        ' Fields 40 to 47 change meaning between versions. From version 5, 40 and 41 hold
        ' slurry data, 42 to 45 hold fluid data and 46 and 47 hold cost report counts.
        If FileVersion >= 5 Then
            SSLFlag = CommonNumbers.CInteger(HeaderInfo(40), ErrorReading)
            NumParamsPerSlurry = CommonNumbers.CInteger(HeaderInfo(41), ErrorReading)
        End If

        ' Optimization counts occupy fields 32 to 39 from version 3 on, which is why version 3
        ' has 39 header lines.
        If FileVersion >= 3 Then
            NumOptPipesInFile = CommonNumbers.CInteger(HeaderInfo(32), ErrorReading)
            NumParamsPerOptPipe = CommonNumbers.CInteger(HeaderInfo(33), ErrorReading)
            NumOptPumpsInFile = CommonNumbers.CInteger(HeaderInfo(34), ErrorReading)
            NumParamsPerOptPump = CommonNumbers.CInteger(HeaderInfo(35), ErrorReading)
            NumOptCVsInFile = CommonNumbers.CInteger(HeaderInfo(36), ErrorReading)
            NumParamsPerOptCV = CommonNumbers.CInteger(HeaderInfo(37), ErrorReading)
            NumOptGenJctsInFile = CommonNumbers.CInteger(HeaderInfo(38), ErrorReading)
            NumParamsPerOptGenJct = CommonNumbers.CInteger(HeaderInfo(39), ErrorReading)
        End If

        ' Only the 43-line Arrow version 4 header has fields 42 and 43, so fluid data is read
        ' here only for that writer.
        If FileVersion = 4 And AppNumberWritten = appNumbers.appNumberArrow Then
            FileFluidSource = CommonNumbers.CInteger(HeaderInfo(40), ErrorReading)
            NumPureFluidsInFile = CommonNumbers.CInteger(HeaderInfo(41), ErrorReading)
            NumFluidPramsPerPipe = CommonNumbers.CInteger(HeaderInfo(42), ErrorReading)
            NumFluidPramsPerJct = CommonNumbers.CInteger(HeaderInfo(43), ErrorReading)
        ElseIf FileVersion >= 5 Then
            FileFluidSource = CommonNumbers.CInteger(HeaderInfo(42), ErrorReading)
            NumPureFluidsInFile = CommonNumbers.CInteger(HeaderInfo(43), ErrorReading)
            NumFluidPramsPerPipe = CommonNumbers.CInteger(HeaderInfo(44), ErrorReading)
            NumFluidPramsPerJct = CommonNumbers.CInteger(HeaderInfo(45), ErrorReading)
        End If

        ' Version 4 takes the cost report counts from fields 40 and 41 only when Fathom wrote
        ' the file.
        If FileVersion = 4 And AppNumberWritten = appNumbers.appNumberFathom Then
            NumParamsPerPipeCostReport = CommonNumbers.CInteger(HeaderInfo(40), ErrorReading)
            NumParamsPerJctCostReport = CommonNumbers.CInteger(HeaderInfo(41), ErrorReading)
        ElseIf FileVersion >= 5 Then
            NumParamsPerPipeCostReport = CommonNumbers.CInteger(HeaderInfo(46), ErrorReading)
            NumParamsPerJctCostReport = CommonNumbers.CInteger(HeaderInfo(47), ErrorReading)
        End If

        ' A new table is created on every read, so ambient pressure pairs from an earlier
        ' header read are dropped.
        If FileVersion >= 6 Then
            PAmbientVariation = CommonNumbers.CInteger(HeaderInfo(48), ErrorReading)
            SubZeroDensity = HeaderInfo(49)
            NumPAmbientTablePairs = CommonNumbers.CInteger(HeaderInfo(50), ErrorReading)
            PAmbientTable = New CRawDataSet
        End If

        If FileVersion >= 7 Then
            CavitationModelUsed = CommonNumbers.CInteger(HeaderInfo(51), ErrorReading) '32 bit integer
            PipeOutputSupportsPartiallyFull = CInt(HeaderInfo(52)) 'Single
        End If

        ' Design alert record count is stored from version 8 on, in field 53.
        If FileVersion >= 8 Then
            TotalNumDARecords = CommonNumbers.CInteger(HeaderInfo(53), ErrorReading)
            TotalRecords = COMPDATA.DesignAlertMgr.GetTotalDAOutputRecords()
        End If

        ' Force set fields 54 and 55 are the last header fields, which is why versions 9 to 11
        ' all use 55 lines.
        If FileVersion >= 9 Then
            NumForceSets = CommonNumbers.CInteger(HeaderInfo(54), ErrorReading)
            NumParmsPerForceSet = CommonNumbers.CInteger(HeaderInfo(55), ErrorReading)
        End If
        ' The table is read after all fixed fields, because its pairs follow the general
        ' header in the file.
        If FileVersion >= 6 Then
            If NumPAmbientTablePairs > 0 Then
                ' Pairs alternate time, value. In a binary file pair k sits at records
                ' header+2k-1 and header+2k. For example, a 55-line header with 3 pairs puts
                ' times at 56, 58, 60 and values at 57, 59, 61.
                For LoopIndex = 1 To NumPAmbientTablePairs
                    If (Not ASCIIFile) Then
                        FileGet(OutFileNum, PAmbTabTime, NumGeneralHeaderLines + LoopIndex * 2 - 1)
                        FileGet(OutFileNum, PAmbVal, NumGeneralHeaderLines + LoopIndex * 2)
                    Else
                        'ascii file
                        sTemp = LineInput(OutFileNum)
                        PAmbTabTime = sTemp
                        sTemp = LineInput(OutFileNum)
                        PAmbVal = sTemp
                    End If
                    ' Pairs are added in file order.
                    PAmbientTable.AddXYData(PAmbTabTime, PAmbVal, 1, 0, False)
                Next LoopIndex
                'we want these saved in solver units and not the default user units
                PAmbientTable.SetupArraysInSolverUnits(-1, -1, -1)
                'need to increment general header lines by the number of pAmbTabEntries*2 because earlier read amb pres table
                NumGeneralHeaderLines = NumGeneralHeaderLines + NumPAmbientTablePairs * 2
            End If
        End If

        ReadHeaderInfo = True

        Exit Function

        'error handler
ReadError:
        ReadHeaderInfo = False
        Exit Function

    End Function

    ''' <summary>
    ''' Works out which parameters the writer puts on file for each component type, and where
    ''' each one sits in an element's record. Every count and order array must match the write
    ''' order, or later reads land on the wrong values. Order arrays are 1-based, and an entry
    ''' of 0 means the parameter is not on file. The per-step total leaves out static and cost
    ''' report parameters. Example: 10 pipes × 20 params + 11 junctions × 8 params gives 288.
    ''' With 2 pure fluids, 10 × 2 × 6 = 120 and 11 × 2 × 2 = 44 are added, for 452 values per
    ''' step.
    ''' </summary>
    Private Sub SetupOutputOrder()
        'Description takes the Compdata property state setting and the SOLVEMOD level and analysis type
        '   property setting and figures out which parameters will be on file (which array will be loaded)
        '           and will later be read.  The c OUTPUT module has output parameters that can only be computed
        '   during certain calculation modes.  This should create the same subset of parameters that are on file
        '   as the COMPdata.TempFilePipe code.  This is important when reading based on level because the set is
        '           then read off file in the order it was written.  The value in the array is the index for that
        '           parameter in the level based parameter array that is used in the calculation modules.

        Dim ParamIndex As Integer
        Dim GSCVariable As CgscVariable
        Dim GSCGoal As CgscGoal
        Dim RecordIsActive As Boolean

        Dim IncludeVarProps As Boolean
        Dim IncludeHeatTransfer As Boolean

        ' In EXE_Mode a failing statement is skipped, and the counts keep whatever was
        ' assigned so far.
        If EXE_Mode Then On Error Resume Next

        ' Fixed here, so var-props parameters are never counted and heat transfer parameters
        ' always are.
        IncludeVarProps = False

        IncludeHeatTransfer = True

        'Pipe output records
        NumPipesInFile = MaxPipeIndex
        NumParamsPerPipe = 0
        ' ReDim without Preserve zero-fills, so parameters that are not active map to 0.
        ReDim PipeParamRecOrder(172)
        NumParamsPerPipeStatic = 0
        ReDim PipeParamRecOrderStatic(172)
        ' The 172 must match the size of PipeOutputParams as the writer uses it. A parameter
        ' goes either to the static block or to the per-step record, never both.
        For ParamIndex = 1 To 172
            'increment the number of parameters read for each element if a record of the current parameter type was written
            RecordIsActive = False
            Select Case PipeOutputParams(ParamIndex).ArchiveTransient
                Case archivelevelEnum.archivelevelStaticArea 'these parameters are in a different dialog from the transient parameters
                    NumParamsPerPipeStatic = NumParamsPerPipeStatic + 1
                    ' The static block is numbered independently of the per-step record, and
                    ' both start at 1.
                    PipeParamRecOrderStatic(ParamIndex) = NumParamsPerPipeStatic
                Case archivelevelEnum.archivelevelAlways
                    RecordIsActive = True
                Case archivelevelEnum.archivelevelVarProps
                    RecordIsActive = IncludeVarProps
                Case archivelevelEnum.archivelevelHeatTransfer
                    RecordIsActive = IncludeHeatTransfer
                ' Pipe XTS parameters depend only on XTSEnabled.
                Case archivelevelEnum.archivelevelXTS
                    If XTSEnabled Then
                        RecordIsActive = True
                    End If
            End Select

            If RecordIsActive Then
                NumParamsPerPipe = NumParamsPerPipe + 1
                PipeParamRecOrder(ParamIndex) = NumParamsPerPipe
            End If
        Next ParamIndex

        'Junction output records
        NumJctsInFile = MaxJctIndex
        NumParamsPerJct = 0
        ReDim JctParamRecOrder(66)
        NumParamsPerJctStatic = 0
        ReDim JctParamRecOrderStatic(66)
        For ParamIndex = 1 To 66
            'increment the number of parameters read for each element if a record of the current parameter type was written
            RecordIsActive = False
            Select Case JctOutputParams(ParamIndex).ArchiveTransient
                Case archivelevelEnum.archivelevelStaticArea 'these are in a static area dialog
                    NumParamsPerJctStatic = NumParamsPerJctStatic + 1
                    JctParamRecOrderStatic(ParamIndex) = NumParamsPerJctStatic
                Case archivelevelEnum.archivelevelAlways
                    RecordIsActive = True
                Case archivelevelEnum.archivelevelVarProps
                    RecordIsActive = IncludeVarProps
                Case archivelevelEnum.archivelevelHeatTransfer
                    RecordIsActive = IncludeHeatTransfer
                Case archivelevelEnum.archivelevelXTS
                    ' Unlike the other component types, junction XTS parameters also require
                    ' the transient XTS analysis type.
                    If XTSEnabled And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                        RecordIsActive = True
                    End If
            End Select
            If RecordIsActive Then
                NumParamsPerJct = NumParamsPerJct + 1
                JctParamRecOrder(ParamIndex) = NumParamsPerJct
            End If
        Next ParamIndex


        'Pump output records
        NumParamsPerPump = 0
        ' Redimensioned even when there are no pumps, so the order array is all zeros and the
        ' count stays 0.
        ReDim PumpParamRecOrder(47)
        NumPumpsInFile = COMPDATA.NumberOfComponentTypes(GlobalMod.typeEnum.typePump)
        If NumPumpsInFile > 0 Then
            For ParamIndex = 1 To 47
                'increment the number of parameters read for each element if a record of the current parameter type was written
                RecordIsActive = False
                ' Static-area pump parameters are not counted anywhere, unlike for pipes and
                ' junctions.
                Select Case PumpSumOutputParams(ParamIndex).ArchiveTransient
                    Case archivelevelEnum.archivelevelStaticArea
                        'these are in a static area dialog
                    Case archivelevelEnum.archivelevelAlways
                        RecordIsActive = True
                    Case archivelevelEnum.archivelevelVarProps
                        RecordIsActive = IncludeVarProps
                    Case archivelevelEnum.archivelevelHeatTransfer
                        RecordIsActive = IncludeHeatTransfer
                    Case archivelevelEnum.archivelevelXTS
                        If XTSEnabled Then
                            RecordIsActive = True
                        End If
                End Select
                If RecordIsActive Then
                    NumParamsPerPump = NumParamsPerPump + 1
                    PumpParamRecOrder(ParamIndex) = NumParamsPerPump
                End If
            Next ParamIndex
        End If


        'Valve output records
        NumParamsPerValve = 0
        ReDim ValveParamRecOrder(24)
        ' Each relief valve contributes two valve records. For example, 2 PCVs, 1 QCV and 1
        ' relief valve give 2 + 1 + 2 = 5.
        NumValvesInFile = COMPDATA.NumberOfComponentTypes(GlobalMod.typeEnum.typeRegulatingPCV) + COMPDATA.NumberOfComponentTypes(GlobalMod.typeEnum.typeRegulatingTCV) + COMPDATA.NumberOfComponentTypes(GlobalMod.typeEnum.typeQCV) + COMPDATA.NumberOfComponentTypes(GlobalMod.typeEnum.typeMisc) + 2 * COMPDATA.NumberOfComponentTypes(GlobalMod.typeEnum.typeReliefValve)
        If NumValvesInFile > 0 Then
            For ParamIndex = 1 To 24
                'increment the number of parameters read for each element if a record of the current parameter type was written
                RecordIsActive = False
                Select Case ValveSumOutputParams(ParamIndex).ArchiveTransient
                    Case archivelevelEnum.archivelevelStaticArea
                        'these are in a static area dialog
                    Case archivelevelEnum.archivelevelAlways
                        RecordIsActive = True
                    Case archivelevelEnum.archivelevelVarProps
                        RecordIsActive = IncludeVarProps
                    Case archivelevelEnum.archivelevelHeatTransfer
                        RecordIsActive = IncludeHeatTransfer
                    Case archivelevelEnum.archivelevelXTS
                        If XTSEnabled Then
                            RecordIsActive = True
                        End If
                End Select
                If RecordIsActive Then
                    NumParamsPerValve = NumParamsPerValve + 1
                    ValveParamRecOrder(ParamIndex) = NumParamsPerValve
                End If
            Next ParamIndex
        End If


        'Heat Exchanger output records
        NumParamsPerHex = 0
        ReDim HexParamRecOrder(22)
        NumHexsInFile = COMPDATA.NumberOfComponentTypes(GlobalMod.typeEnum.typeHEX)
        If NumHexsInFile > 0 Then
            For ParamIndex = 1 To 22
                'increment the number of parameters read for each element if a record of the current parameter type was written
                RecordIsActive = False
                Select Case HexSumOutputParams(ParamIndex).ArchiveTransient
                    Case archivelevelEnum.archivelevelStaticArea
                        'these are in a static area dialog
                    Case archivelevelEnum.archivelevelAlways
                        RecordIsActive = True
                    Case archivelevelEnum.archivelevelVarProps
                        RecordIsActive = IncludeVarProps
                    Case archivelevelEnum.archivelevelHeatTransfer
                        RecordIsActive = IncludeHeatTransfer
                    Case archivelevelEnum.archivelevelXTS
                        If XTSEnabled Then
                            RecordIsActive = True
                        End If
                End Select
                If RecordIsActive Then
                    NumParamsPerHex = NumParamsPerHex + 1
                    HexParamRecOrder(ParamIndex) = NumParamsPerHex
                End If
            Next ParamIndex
        End If

        'Tank output records
        NumParamsPerTank = 0
        ReDim TankParamRecOrder(14)
        NumTanksInFile = COMPDATA.NumberOfComponentTypes(GlobalMod.typeEnum.typeTank)
        If NumTanksInFile > 0 Then
            For ParamIndex = 1 To 14
                'increment the number of parameters read for each element if a record of the current parameter type was written
                RecordIsActive = False
                Select Case TankSumOutputParams(ParamIndex).ArchiveTransient
                    Case archivelevelEnum.archivelevelStaticArea
                        'these are in a static area dialog
                    Case archivelevelEnum.archivelevelAlways
                        RecordIsActive = True
                    Case archivelevelEnum.archivelevelVarProps
                        RecordIsActive = IncludeVarProps
                    Case archivelevelEnum.archivelevelHeatTransfer
                        RecordIsActive = IncludeHeatTransfer
                    Case archivelevelEnum.archivelevelXTS
                        If XTSEnabled Then
                            RecordIsActive = True
                        End If
                End Select
                If RecordIsActive Then
                    NumParamsPerTank = NumParamsPerTank + 1
                    TankParamRecOrder(ParamIndex) = NumParamsPerTank
                End If
            Next ParamIndex
        End If

        'Global spread calculator variables and goals
        NumGSCVariables = 0
        NumGSCGoals = 0
        ' Variables and goals are counted only when GSC is enabled with use access, and only
        ' those with Apply set.
        If GSCEnabled And FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then

            'get number of variables and goals to be output
            For ParamIndex = 1 To GSCManager.NumVariables
                GSCVariable = GSCManager.VariableObj(ParamIndex)
                If GSCVariable.Apply Then
                    NumGSCVariables = NumGSCVariables + 1
                End If
                GSCVariable = Nothing
            Next ParamIndex
            For ParamIndex = 1 To GSCManager.NumGoals
                GSCGoal = GSCManager.GoalObj(ParamIndex)
                If GSCGoal.Apply Then
                    NumGSCGoals = NumGSCGoals + 1
                End If
                GSCGoal = Nothing
            Next ParamIndex
        End If

        ' Optimized pipe records exist only when automated sizing is used. Otherwise both
        ' counts are forced to 0 and the order array is left unchanged.
        If IsAutomatedSizingUsedAny() Then
            'Optimized pipe output records
            NumParamsPerOptPipe = 0
            ReDim OptPipeParamRecOrder(19)
            NumOptPipesInFile = 0
            For ParamIndex = 1 To MaxPipeIndex
                ' Only discrete or dependent pipes get an optimized pipe record.
                If PipeObj(ParamIndex).IsPipeDiscreteOrDependent Then
                    NumOptPipesInFile = NumOptPipesInFile + 1
                End If
            Next ParamIndex
            If NumOptPipesInFile > 0 Then
                For ParamIndex = 1 To 19
                    'increment the number of parameters read for each element if a record of the current parameter type was written
                    RecordIsActive = False
                    Select Case PipeOptOutputParams(ParamIndex).ArchiveTransient
                        Case archivelevelEnum.archivelevelStaticArea
                            'these are in a static area dialog
                        Case archivelevelEnum.archivelevelAlways
                            RecordIsActive = True
                        Case archivelevelEnum.archivelevelVarProps
                            RecordIsActive = IncludeVarProps
                        Case archivelevelEnum.archivelevelHeatTransfer
                            RecordIsActive = IncludeHeatTransfer
                        Case archivelevelEnum.archivelevelXTS
                            If XTSEnabled Then
                                RecordIsActive = True
                            End If
                    End Select
                    If RecordIsActive Then
                        NumParamsPerOptPipe = NumParamsPerOptPipe + 1
                        OptPipeParamRecOrder(ParamIndex) = NumParamsPerOptPipe
                    End If
                Next ParamIndex
            End If

        Else
            NumParamsPerOptPipe = 0
            NumOptPipesInFile = 0
        End If
        ' These types are never written by this code, so they always add nothing to the
        ' per-step total.
        NumOptPumpsInFile = 0
        NumParamsPerOptPump = 0
        NumOptCVsInFile = 0
        NumParamsPerOptCV = 0
        NumOptGenJctsInFile = 0
        NumParamsPerOptGenJct = 0

        ' Slurry values are never written here, so the pipe slurry term of the total is 0.
        NumParamsPerSlurry = 0

        'Fluid Information
        FileFluidSource = COMPDATA.SystemData.ProjectFluid(1).FluidType

        'Pure fluid information
        NumPureFluidsInFile = GetNumberOfPureChempakRefpropFluids()
        ' Split count depends only on the first project fluid's source.
        If FileFluidSource = fluidSourceEnum.fluidSourceREFPROP9 Then
            PureFluidIDSplitCount = 1
        ElseIf FileFluidSource = fluidSourceEnum.fluidSourceREFPROP10 Then
            PureFluidIDSplitCount = 3
        End If
        ' Fluid parameters are written per pure fluid, so each per-element count is multiplied
        ' by the number of pure fluids in the total.
        If NumPureFluidsInFile > 0 Then
            ' The array is 1-based, and element 0 is not used.
            ReDim PureFluidID(NumPureFluidsInFile)
            For ParamIndex = 1 To NumPureFluidsInFile
                PureFluidID(ParamIndex) = GetPureFluidIR(ParamIndex)
            Next ParamIndex

            'Pipe fluid information
            NumFluidPramsPerPipe = 6
            ReDim FluidPipeParamID(NumFluidPramsPerPipe)
            FluidPipeParamID(1) = GlobalMod.archivevalOutputParamEnum.archivevalPFTemperature
            FluidPipeParamID(2) = GlobalMod.archivevalOutputParamEnum.archivevalPFDP
            FluidPipeParamID(3) = GlobalMod.archivevalOutputParamEnum.archivevalPFDPF
            FluidPipeParamID(4) = GlobalMod.archivevalOutputParamEnum.archivevalPFTauWallInst
            FluidPipeParamID(5) = GlobalMod.archivevalOutputParamEnum.archivevalPFTauWallSS
            FluidPipeParamID(6) = GlobalMod.archivevalOutputParamEnum.archivevalPFTauWallTC

            'Fluid information
            NumFluidPramsPerJct = 2
            ReDim FluidJctParamID(NumFluidPramsPerJct)
            FluidJctParamID(1) = GlobalMod.archivevalOutputParamEnum.archivevalJFTotalFluidToEnv
            FluidJctParamID(2) = GlobalMod.archivevalOutputParamEnum.archivevalJFTemperature
        Else
            NumFluidPramsPerPipe = 0
            NumFluidPramsPerJct = 0
        End If

        'Pipe cost report records
        NumParamsPerPipeCostReport = 0
        NumParamsPerJctCostReport = 0
        ' With sizing the cost types come from the objective settings, otherwise from the cost
        ' settings. Either way the report exists only at level 2 or above.
        If IsAutomatedSizingUsedAny() Then
            ReDim PipeParamRecOrderCostReport(14)
            If Optimization.OptimizationData.OptimizeLevel >= 2 Then
                For ParamIndex = 1 To Optimization.OptimizationData.NumObjectiveCostTypes
                    ' Cost type values index the order array directly, so only types 1 to 14
                    ' are kept. The operation cost type is left out of the pipe report but
                    ' kept in the junction report. A repeated type overwrites its slot while
                    ' the count still grows.
                    If Optimization.OptimizationData.ObjectiveCostType(ParamIndex) <= 14 And Optimization.OptimizationData.ObjectiveCostType(ParamIndex) <> optobjCostTypeEnum.optobjCostTypeOperation Then
                        NumParamsPerPipeCostReport = NumParamsPerPipeCostReport + 1
                        PipeParamRecOrderCostReport(Optimization.OptimizationData.ObjectiveCostType(ParamIndex)) = NumParamsPerPipeCostReport
                    End If
                Next ParamIndex
            End If
            ReDim JctParamRecOrderCostReport(14)
            If Optimization.OptimizationData.OptimizeLevel >= 2 Then
                For ParamIndex = 1 To Optimization.OptimizationData.NumObjectiveCostTypes
                    ' Junctions keep every cost type up to 14, including operation.
                    If Optimization.OptimizationData.ObjectiveCostType(ParamIndex) <= 14 Then
                        NumParamsPerJctCostReport = NumParamsPerJctCostReport + 1
                        JctParamRecOrderCostReport(Optimization.OptimizationData.ObjectiveCostType(ParamIndex)) = NumParamsPerJctCostReport
                    End If
                Next ParamIndex
            End If
        Else
            ReDim PipeParamRecOrderCostReport(14)
            If Optimization.CostSettings.CostLevel >= 2 Then
                For ParamIndex = 1 To Optimization.CostSettings.NumCostTypes
                    ' Same rule as the sizing branch: types above 14 and the operation type
                    ' are left out of the pipe report.
                    If Optimization.CostSettings.CostType(ParamIndex) <= 14 And Optimization.CostSettings.CostType(ParamIndex) <> optobjCostTypeEnum.optobjCostTypeOperation Then
                        NumParamsPerPipeCostReport = NumParamsPerPipeCostReport + 1
                        PipeParamRecOrderCostReport(Optimization.CostSettings.CostType(ParamIndex)) = NumParamsPerPipeCostReport
                    End If
                Next ParamIndex
            End If

            'Junction cost report records
            ReDim JctParamRecOrderCostReport(14)
            If Optimization.CostSettings.CostLevel >= 2 Then
                For ParamIndex = 1 To Optimization.CostSettings.NumCostTypes
                    ' Junctions keep every cost type up to 14, including operation.
                    If Optimization.CostSettings.CostType(ParamIndex) <= 14 Then
                        NumParamsPerJctCostReport = NumParamsPerJctCostReport + 1
                        JctParamRecOrderCostReport(Optimization.CostSettings.CostType(ParamIndex)) = NumParamsPerJctCostReport
                    End If
                Next ParamIndex
            End If
        End If

        'determine the number of data points per calculation step
        NumPointsPerCalculationStep = NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve +
                NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank + NumGSCVariables + NumGSCGoals +
                NumOptPipesInFile * NumParamsPerOptPipe + NumOptPumpsInFile * NumParamsPerOptPump + NumOptCVsInFile * NumParamsPerOptCV +
                NumOptGenJctsInFile * NumParamsPerOptGenJct + NumPipesInFile * NumParamsPerSlurry + NumPipesInFile * NumPureFluidsInFile * NumFluidPramsPerPipe + NumJctsInFile * NumPureFluidsInFile * NumFluidPramsPerJct

    End Sub

End Class
