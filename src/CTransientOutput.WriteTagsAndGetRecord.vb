#Region "Imports"
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports MatLibArrow8V
#End Region

Partial Friend Class CTransientOutput

#Region "Functions"
    ''' <summary>
    ''' Sets up the tag tables and object indexes of pipes, junctions, pumps, valves,
    ''' heat exchangers, tanks, GSC variables and goals and optimized pipes, and
    ''' writes their tags and IDs to the transient output file.
    ''' </summary>
    Private Sub SetupAndWriteObjectTagsAndIDs()
        Dim NumFound As Integer
        Dim i, k, j As Integer

        If EXE_Mode Then
            ' In EXE mode any failure is skipped and the next statement runs. This includes
            ' Dictionary.Add on a duplicate number. The tag is then still written, so the table
            ' and the file can disagree.
            On Error Resume Next
        End If

        'Setup Pipe Tags
        PipeTagTable = New System.Collections.Generic.Dictionary(Of Integer, Integer)
        For i = 1 To MaxPipeIndex
            PipeTagTable.Add(PipeObj(i).Number, i)
            If Not ASCIIFile Then
                ' Each tag is written as a Single at the current file position, so the order of
                ' these loops sets the file layout. A Single holds whole numbers exactly only up
                ' to 16,777,216.
                FilePut(OutFileNum, CSng(PipeObj(i).Number))
            Else
                PrintLine(OutFileNum, CSng(PipeObj(i).Number))
            End If
        Next i

        'Setup Jct Tags
        JctTagTable = New System.Collections.Generic.Dictionary(Of Integer, Integer)
        For j = 1 To MaxJctIndex
            JctTagTable.Add(JctObj(j).Number, j)
            If Not ASCIIFile Then
                FilePut(OutFileNum, CSng(JctObj(j).Number))
            Else
                PrintLine(OutFileNum, CSng(JctObj(j).Number))
            End If
        Next j

        'Setup Pump Tags
        PumpTagTable = New System.Collections.Generic.Dictionary(Of Integer, Integer)
        ' Sized from the header count, with slot 0 unused because ordinals start at 1.
        ReDim PumpObjIndex(NumPumpsInFile)
        NumFound = 0
        For j = 1 To MaxJctIndex
            If JctObj(j).JctType = 17 Then
                NumFound = NumFound + 1
                ' PumpTagTable maps a junction number to its 1-based ordinal among pumps, whereas
                ' PipeTagTable and JctTagTable map a number to the object index. PumpObjIndex maps
                ' the ordinal back to the junction index.
                PumpTagTable.Add(JctObj(j).Number, NumFound)
                PumpObjIndex(NumFound) = j
                If Not ASCIIFile Then
                    FilePut(OutFileNum, CSng(JctObj(j).Number))
                Else
                    PrintLine(OutFileNum, CSng(JctObj(j).Number))
                End If
            End If
        Next j
        ' A count mismatch is only logged, and setup goes on.
        If PumpTagTable.Count <> NumPumpsInFile Then
            WriteLog()
        End If

        'Setup Valve Tags
        ValveTagTable = New System.Collections.Generic.Dictionary(Of Integer, Integer)
        ReDim ValveObjIndex(NumValvesInFile)
        NumFound = 0
        For j = 1 To MaxJctIndex
            Select Case JctObj(j).JctType
                Case 8, 9, 10, 21, 27
                    NumFound = NumFound + 1
                    ValveTagTable.Add(JctObj(j).Number, NumFound)
                    ValveObjIndex(NumFound) = j
                    If Not ASCIIFile Then
                        FilePut(OutFileNum, CSng(JctObj(j).Number))
                    Else
                        PrintLine(OutFileNum, CSng(JctObj(j).Number))
                    End If
            End Select
            ' A type 27 junction takes two valve slots. The second is keyed by the negated number
            ' and stores -j as its object index, but the same positive number is written to the
            ' file. Example: junction 5 at index 12 gives keys 5 and -5, with ValveObjIndex(n) =
            ' 12 and ValveObjIndex(n + 1) = -12.
            If JctObj(j).JctType = 27 Then
                NumFound = NumFound + 1
                ValveTagTable.Add(-JctObj(j).Number, NumFound)
                ValveObjIndex(NumFound) = -j
                If Not ASCIIFile Then
                    FilePut(OutFileNum, CSng(JctObj(j).Number))
                Else
                    PrintLine(OutFileNum, CSng(JctObj(j).Number))
                End If
            End If
        Next j
        ' NumFound counts both slots of a type 27 junction, so it is compared against the valve
        ' count in the file.
        If NumFound <> NumValvesInFile Then
            WriteLog()
        End If

        'Setup Hex Tags
        HexTagTable = New System.Collections.Generic.Dictionary(Of Integer, Integer)
        ReDim HexObjIndex(NumHexsInFile)
        NumFound = 0
        For j = 1 To MaxJctIndex
            If JctObj(j).JctType = 15 Then
                NumFound = NumFound + 1
                HexTagTable.Add(JctObj(j).Number, NumFound)
                HexObjIndex(NumFound) = j
                If Not ASCIIFile Then
                    FilePut(OutFileNum, CSng(JctObj(j).Number))
                Else
                    PrintLine(OutFileNum, CSng(JctObj(j).Number))
                End If
            End If
        Next j
        If NumFound <> NumHexsInFile Then
            WriteLog()
        End If

        'Setup Tank Tags
        TankTagTable = New System.Collections.Generic.Dictionary(Of Integer, Integer)
        ReDim TankObjIndex(NumTanksInFile)
        NumFound = 0
        For j = 1 To MaxJctIndex
            If JctObj(j).JctType = 2 Then
                NumFound = NumFound + 1
                TankTagTable.Add(JctObj(j).Number, NumFound)
                TankObjIndex(NumFound) = j
                If Not ASCIIFile Then
                    FilePut(OutFileNum, CSng(JctObj(j).Number))
                Else
                    PrintLine(OutFileNum, CSng(JctObj(j).Number))
                End If
            End If
        Next j
        If NumFound <> NumTanksInFile Then
            WriteLog()
        End If

        'Setup GSC Variable Tags
        NumFound = 0
        ReDim GSCVariableTags(NumGSCVariables)
        ' Maps a GSC manager variable index to its position among applied variables, with 0 for
        ' unapplied ones. If GSC is not in use, only slot 0 exists.
        ReDim GSCVariableParamRecOrder(0)
        If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            ReDim GSCVariableParamRecOrder(GSCManager.NumVariables)
            Dim gscVariable As CgscVariable
            For i = 1 To GSCManager.NumVariables
                gscVariable = GSCManager.VariableObj(i)
                If gscVariable.Apply Then
                    NumFound = NumFound + 1
                    GSCVariableTags(NumFound) = gscVariable.VariableID
                    ' Indexed by the manager index i, not by NumFound, because GetRecord looks it
                    ' up by object index.
                    GSCVariableParamRecOrder(i) = NumFound
                    If Not ASCIIFile Then
                        FilePut(OutFileNum, CSng(gscVariable.VariableID))
                    Else
                        PrintLine(OutFileNum, CSng(gscVariable.VariableID))
                    End If
                End If
            Next
        End If
        If NumFound <> NumGSCVariables Then
            WriteLog()
        End If

        'Setup GSC Goal Tags
        NumFound = 0
        ReDim GSCGoalTags(NumGSCGoals)
        ReDim GSCGoalParamRecOrder(0)
        If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            ReDim GSCGoalParamRecOrder(GSCManager.NumGoals)
            Dim gscGoal As CgscGoal
            For i = 1 To GSCManager.NumGoals
                gscGoal = GSCManager.GoalObj(i)
                If gscGoal.Apply Then
                    NumFound = NumFound + 1
                    GSCGoalTags(NumFound) = gscGoal.GoalID
                    GSCGoalParamRecOrder(i) = NumFound
                    If Not ASCIIFile Then
                        FilePut(OutFileNum, CSng(gscGoal.GoalID))
                    Else
                        PrintLine(OutFileNum, CSng(gscGoal.GoalID))
                    End If
                End If
            Next
        End If
        If NumFound <> NumGSCGoals Then
            WriteLog()
        End If

        If IsAutomatedSizingUsedAny() Then
            'Setup OptPipe Tags
            OptPipeTagTable = New System.Collections.Hashtable
            ReDim OptPipeObjIndex(NumOptPipesInFile)
            NumFound = 0
            For i = 1 To MaxPipeIndex
                If PipeObj(i).IsPipeDiscreteOrDependent Then
                    NumFound = NumFound + 1
                    ' The table maps a pipe number to the pipe index, while OptPipeObjIndex maps
                    ' the ordinal among optimized pipes to that index.
                    OptPipeTagTable.Add(PipeObj(i).Number, i)
                    OptPipeObjIndex(NumFound) = i
                    If Not ASCIIFile Then
                        FilePut(OutFileNum, CSng(PipeObj(i).Number))
                    Else
                        PrintLine(OutFileNum, CSng(PipeObj(i).Number))
                    End If
                End If
            Next i
            If NumFound <> NumOptPipesInFile Then
                WriteLog()
            End If
        End If

        ' The input section starts right after the tag block. It is sized from the header counts,
        ' not from the counts found above, so a logged mismatch does not move it.
        StartingPipeInputRecord = StartingSumTagRecord + NumPipesInFile + NumJctsInFile + NumPumpsInFile + NumValvesInFile + NumHexsInFile + NumTanksInFile + NumGSCVariables + NumGSCGoals + _
                NumOptPipesInFile + NumOptPumpsInFile + NumOptCVsInFile + NumOptGenJctsInFile
    End Sub

    ''' <summary>
    ''' Initialize all variables of the class
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        FileInfoExists = False
        FileIsOpen = False
        ' 4 bytes is the size of a Single, the type used for every written value.
        RecordLength = 4
        ASCIIFile = False
        If EXE_Mode Then
            ASCIIFile = False
        End If

    End Sub

    ''' <summary>
    ''' Initializes class
    ''' </summary>
    Friend Sub New()

        'defaults
        PipeZSecCalculaded = False

        Class_Initialize_Renamed()


    End Sub

    Private Function GetWHSumRecord_DEAD(Optional ByRef Pipe As Integer = 0, Optional ByRef nSec As Long = 0, Optional ByRef jct As Integer = 0) As Long

    End Function

    ''' <summary>
    ''' Gets the record of the transient output file that is used in writing a 
    ''' WH record.
    ''' </summary>
    ''' <param name="FilePipeIndex">The file pipe index.</param>
    ''' <param name="nSec">The section number of the pipe</param>
    ''' <param name="jct">The file jct index</param>
    Private Function GetTransWHRecord(Optional ByRef FilePipeIndex As Integer = 0, Optional ByRef nSec As Long = 0, _
                        Optional ByRef jct As Integer = 0, Optional ByRef localTimeStep As Long = 0, _
                            Optional ByRef SectionIndex As Long = -1, Optional ByRef LiqFullRecord As Boolean = False) As Long
        Dim OutRecord As Long

        ' A pipe index takes priority over a junction index. With neither above zero the function
        ' returns 0.
        If FilePipeIndex > 0 Then
            OutRecord = StartingTransWHRecord
            ' Example: 400 points per step, Frequency 4, localTimeStep 8 adds 800. The Double
            ' result is rounded when stored into the Long.
            OutRecord = OutRecord + NumPointsPerTransWHStep / Frequency * localTimeStep
            'calculate the pipe start record
            OutRecord = OutRecord + PipeStartRec(FilePipeIndex)
            'Now if the record is for Liquid full data then we are WAY done
            If LiqFullRecord = True Then
                'We are WAY done
            Else
                'If PipeOutputSupportsPartiallyFull then incriment by 1
                If PipeOutputSupportsPartiallyFull Then OutRecord = OutRecord + 1
                ' A section index of 0 or more is used directly. The default of -1 means the index
                ' is looked up from nSec.
                If SectionIndex >= 0 Then
                    'The liquid section data is the same for transient ALL fluids mode so we 
                    'have over ridden in GetObjectResultValue in COutput
                    OutRecord = OutRecord + SectionIndex
                Else
                    OutRecord = OutRecord + GetPipeSectionIndex(FilePipeIndex, nSec)
                End If
            End If
        ElseIf jct > 0 Then
            OutRecord = StartingTransWHRecord
            OutRecord = OutRecord + NumPointsPerTransWHStep / Frequency * localTimeStep
            OutRecord = OutRecord + JctStartRec(jct)
        End If

        GetTransWHRecord = OutRecord

    End Function

    ''' <summary>
    ''' Gets the record in the file from where the results must be read
    ''' This includes sum tag values, components, variables and goals.
    ''' </summary>
    ''' <param name="ObjectType">The type of transient object for which 
    ''' parameter to be found out.</param>
    ''' <param name="ObjectIndex">The object index in the file </param>
    ''' <param name="ParamIndex">The parameter for which value is needed</param>
    ''' <returns>The record number in the transient output file from where
    ''' results needs to be read.</returns>
    Private Function GetRecord(ByRef ObjectType As TransObjTypeEnum, ByRef ObjectIndex As Integer, ByRef ParamIndex As Integer, _
                            Optional ByRef localTimeStep As Integer = 0, _
                            Optional ByRef ObjectFluidID As Long = 0) As Long

        'Local variable(s) to hold property/method return value(s)
        Dim OutRecord As Long, x As Integer
        Dim i As Integer
        Dim fluidIndex As Integer

        ' Starts one before the first record so that adding a 1-based object index or parameter
        ' position lands on the right record.
        OutRecord = StartingTransRecord - 1
        ' For these files the time step adds no offset at all, so localTimeStep is ignored.
        If OrigFileAppNum = GlobalMod.appNumbers.appNumberImpulse Or OrigFileAppNum = GlobalMod.appNumbers.appNumberXStream Then
            'XStream/Impulse files have 1 result per step not 1 per second
        Else
            ' Example: 500 points per calculation step, Frequency 2 and localTimeStep 6 add 1500.
            ' VB "/" divides as floating point, so the sum is rounded (half to even) when it is
            ' stored into the Long.
            OutRecord = OutRecord + NumPointsPerCalculationStep * localTimeStep / Frequency
        End If
        Select Case ObjectType
            Case TransObjTypeEnum.TransObjTypePipe

                If ParamIndex > 0 Then
                    x = PipeParamRecOrder(ParamIndex)
                    If x > 0 Then
                        ' Each block is parameter-major: all pipes for one parameter, then the
                        ' next parameter. Example: parameter position 3, pipe 5 of 10 gives 2 * 10
                        ' + 5 = 25 past the step start.
                        OutRecord = OutRecord + (x - 1) * NumPipesInFile + ObjectIndex
                    Else
                        x = PipeParamRecOrderStatic(ParamIndex)
                        If x > 0 Then '0 = dynamic parameter
                            ' Static parameters live in one region with no time offset, so
                            ' OutRecord is replaced rather than added to. If neither order table
                            ' maps the parameter, OutRecord stays at the step start minus one, and
                            ' no error is raised.
                            OutRecord = StartingStaticRecord - 1 + (x - 1) * NumPipesInFile + ObjectIndex
                        End If
                    End If
                Else
                    ' A parameter index of 0 or less gives the first record of that object type's
                    ' block.
                    OutRecord = OutRecord + 1
                End If

            Case TransObjTypeEnum.TransObjTypeJct

                OutRecord = OutRecord + NumPipesInFile * NumParamsPerPipe

                If ParamIndex > 0 Then
                    x = JctParamRecOrder(ParamIndex)
                    If x > 0 Then
                        OutRecord = OutRecord + (x - 1) * NumJctsInFile + ObjectIndex
                    Else
                        x = JctParamRecOrderStatic(ParamIndex)
                        If x > 0 Then
                            ' Static junction records follow all static pipe records.
                            OutRecord = StartingStaticRecord - 1 + NumPipesInFile * NumParamsPerPipeStatic
                            OutRecord = OutRecord + (x - 1) * NumJctsInFile + ObjectIndex
                        End If
                    End If
                Else
                    OutRecord = OutRecord + 1
                End If

            Case TransObjTypeEnum.TransObjTypePump

                OutRecord = OutRecord + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct

                If ParamIndex > 0 Then
                    x = PumpParamRecOrder(ParamIndex)
                    If x > 0 Then
                        OutRecord = OutRecord + (x - 1) * NumPumpsInFile + ObjectIndex
                    End If
                Else
                    OutRecord = OutRecord + 1
                End If

            Case TransObjTypeEnum.TransObjTypeValve

                OutRecord = OutRecord + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump

                If ParamIndex > 0 Then
                    x = ValveParamRecOrder(ParamIndex)
                    If x > 0 Then
                        OutRecord = OutRecord + (x - 1) * NumValvesInFile + ObjectIndex
                    End If
                Else
                    OutRecord = OutRecord + 1
                End If

            Case TransObjTypeEnum.TransObjTypeHex

                OutRecord = OutRecord + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve

                If ParamIndex > 0 Then
                    x = HexParamRecOrder(ParamIndex)
                    If x > 0 Then
                        OutRecord = OutRecord + (x - 1) * NumHexsInFile + ObjectIndex
                    End If
                Else
                    OutRecord = OutRecord + 1
                End If

            Case TransObjTypeEnum.TransObjTypeTank

                OutRecord = OutRecord + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + NumHexsInFile * NumParamsPerHex

                If ParamIndex > 0 Then
                    x = TankParamRecOrder(ParamIndex)
                    If x > 0 Then
                        OutRecord = OutRecord + (x - 1) * NumTanksInFile + ObjectIndex
                    End If
                Else
                    OutRecord = OutRecord + 1
                End If

            Case TransObjTypeEnum.TransObjTypeVariable
                OutRecord = OutRecord + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank
                If ParamIndex > 0 Then
                    ' Variables and goals are looked up by ObjectIndex, not ParamIndex. There is
                    ' one record per applied variable, and x is its position among them. Unapplied
                    ' variables hold 0 and get no offset.
                    x = GSCVariableParamRecOrder(ObjectIndex)
                    If x > 0 Then
                        OutRecord = OutRecord + x
                    End If
                Else
                    OutRecord = OutRecord + 1
                End If

            Case TransObjTypeEnum.TransObjTypeGoal
                ' Goals follow the variables at one record each, so NumGSCVariables is added
                ' without a multiplier.
                OutRecord = OutRecord + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank + NumGSCVariables
                If ParamIndex > 0 Then
                    x = GSCGoalParamRecOrder(ObjectIndex)
                    If x > 0 Then
                        OutRecord = OutRecord + x
                    End If
                Else
                    OutRecord = OutRecord + 1
                End If

            Case TransObjTypeEnum.TransObjTypeOptPipe
                OutRecord = OutRecord + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank + NumGSCVariables _
                + NumGSCGoals

                If ParamIndex > 0 Then
                    x = OptPipeParamRecOrder(ParamIndex)
                    If x > 0 Then
                        OutRecord = OutRecord + (x - 1) * NumOptPipesInFile + ObjectIndex
                    End If
                Else
                    OutRecord = OutRecord + 1
                End If

            Case TransObjTypeEnum.TransObjTypeOptPump
                OutRecord = OutRecord + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank + NumGSCVariables _
                + NumGSCGoals + NumOptPipesInFile * NumParamsPerOptPipe

                If ParamIndex > 0 Then
                    x = OptPumpParamRecOrder(ParamIndex)
                    If x > 0 Then
                        OutRecord = OutRecord + (x - 1) * NumOptPumpsInFile + ObjectIndex
                    End If
                Else
                    OutRecord = OutRecord + 1
                End If

            Case TransObjTypeEnum.TransObjTypeOptCV
                OutRecord = OutRecord + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank + NumGSCVariables _
                + NumGSCGoals + NumOptPipesInFile * NumParamsPerOptPipe + NumOptPumpsInFile * NumParamsPerOptPump

                If ParamIndex > 0 Then
                    x = OptCVParamRecOrder(ParamIndex)
                    If x > 0 Then
                        OutRecord = OutRecord + (x - 1) * NumOptCVsInFile + ObjectIndex
                    End If
                Else
                    OutRecord = OutRecord + 1
                End If

            Case TransObjTypeEnum.TransObjTypeOptGenJct
                OutRecord = OutRecord + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank + NumGSCVariables _
                + NumGSCGoals + NumOptPipesInFile * NumParamsPerOptPipe + NumOptPumpsInFile * NumParamsPerOptPump + NumOptCVsInFile * NumParamsPerOptCV

                If ParamIndex > 0 Then
                    x = OptGenJctParamRecOrder(ParamIndex)
                    If x > 0 Then
                        OutRecord = OutRecord + (x - 1) * NumOptGenJctsInFile + ObjectIndex
                    End If
                Else
                    OutRecord = OutRecord + 1
                End If

            Case TransObjTypeEnum.TransObjTypeSlurry
                OutRecord = OutRecord + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank + NumGSCVariables _
                + NumGSCGoals + NumOptPipesInFile * NumParamsPerOptPipe + NumOptPumpsInFile * NumParamsPerOptPump + NumOptCVsInFile * NumParamsPerOptCV _
                + NumOptGenJctsInFile * NumParamsPerOptGenJct

                If ParamIndex > 0 Then
                    x = SlurryParamRecOrder(ParamIndex)
                    If x > 0 Then
                        ' Slurry data is per pipe, so it is laid out with NumPipesInFile.
                        OutRecord = OutRecord + (x - 1) * NumPipesInFile + ObjectIndex
                    End If
                Else
                    OutRecord = OutRecord + 1
                End If

            Case TransObjTypeEnum.TransObjTypeFluidPipeInfo
                OutRecord = OutRecord + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank + NumGSCVariables _
                + NumGSCGoals + NumOptPipesInFile * NumParamsPerOptPipe + NumOptPumpsInFile * NumParamsPerOptPump + NumOptCVsInFile * NumParamsPerOptCV + NumOptGenJctsInFile * NumParamsPerOptGenJct + NumPipesInFile * NumParamsPerSlurry

                If ParamIndex > 0 Then
                    x = 0
                    ' The position of ParamIndex in FluidPipeParamID gives the parameter slot. If
                    ' it is not listed, x stays 0 and no object offset is added.
                    For i = 1 To NumFluidPramsPerPipe
                        If FluidPipeParamID(i) = ParamIndex Then
                            x = i
                            Exit For
                        End If
                    Next i
                    fluidIndex = GetFluidObjectFromIR(ObjectFluidID, 0)
                    If (x > 0) And (fluidIndex > 0) Then
                        ' Layout is parameter, then fluid, then pipe. Example: x = 2, 3 fluids, 10
                        ' pipes, fluid 2, pipe 4 gives 1 * 3 * 10 + 1 * 10 + 4 = 44.
                        OutRecord = OutRecord + (x - 1) * NumPureFluidsInFile * NumPipesInFile + (fluidIndex - 1) * NumPipesInFile + ObjectIndex
                    End If
                Else
                    OutRecord = OutRecord + 1
                End If

            Case TransObjTypeEnum.TransObjTypeFluidJctInfo
                OutRecord = OutRecord + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank + NumGSCVariables _
                + NumGSCGoals + NumOptPipesInFile * NumParamsPerOptPipe + NumOptPumpsInFile * NumParamsPerOptPump + NumOptCVsInFile * NumParamsPerOptCV + NumOptGenJctsInFile * NumParamsPerOptGenJct + NumPipesInFile * NumParamsPerSlurry + NumPipesInFile * NumPureFluidsInFile * NumFluidPramsPerPipe

                If ParamIndex > 0 Then
                    x = 0
                    For i = 1 To NumFluidPramsPerJct
                        If FluidJctParamID(i) = ParamIndex Then
                            x = i
                            Exit For
                        End If
                    Next i
                    fluidIndex = GetFluidObjectFromIR(ObjectFluidID, 0)
                    If (x > 0) And (fluidIndex > 0) Then
                        ' Same parameter, fluid, object nesting as the pipe fluid data, with
                        ' junction counts.
                        OutRecord = OutRecord + (x - 1) * NumPureFluidsInFile * NumJctsInFile + (fluidIndex - 1) * NumJctsInFile + ObjectIndex
                    End If
                Else
                    OutRecord = OutRecord + 1
                End If

            Case TransObjTypeEnum.TransObjTypePipeCostReport
                'Somewhere in the output file
                OutRecord = StartingCostReportRecord - 1
                If ParamIndex > 0 Then
                    x = PipeParamRecOrderCostReport(ParamIndex)
                    If x > 0 Then '0 = dynamic parameter
                        OutRecord = OutRecord + (x - 1) * NumPipesInFile + ObjectIndex
                    End If
                Else
                    OutRecord = OutRecord + 1
                End If

            Case TransObjTypeEnum.TransObjTypeJctCostReport
                'Somewhere in the output file
                OutRecord = StartingCostReportRecord - 1 + NumPipesInFile * NumParamsPerPipeCostReport
                If ParamIndex > 0 Then
                    x = JctParamRecOrderCostReport(ParamIndex)
                    If x > 0 Then '0 = dynamic parameter
                        OutRecord = OutRecord + (x - 1) * NumJctsInFile + ObjectIndex
                    End If
                Else
                    OutRecord = OutRecord + 1
                End If

            Case TransObjTypeEnum.TransObjTypeAddLossCostReport
                'Somewhere in the output file
                OutRecord = StartingCostReportRecord - 1 + NumPipesInFile * NumParamsPerPipeCostReport + NumJctsInFile * NumParamsPerJctCostReport
                If ParamIndex > 0 Then
                    x = PipeParamRecOrderCostReport(ParamIndex)
                    If x > 0 Then '0 = dynamic parameter
                        OutRecord = OutRecord + (x - 1) * NumPipesInFile + ObjectIndex
                    End If
                Else
                    OutRecord = OutRecord + 1
                End If

        End Select

        GetRecord = OutRecord

    End Function

    ''' <summary>
    ''' Calculates the Max or Min value for a particular parameter of the
    ''' object.  The values are returned in the unit specified or in SI units.
    ''' </summary>
    ''' <param name="ObjectType">The type of the object to find data for</param>
    ''' <param name="ObjectIndexInFile">The object index in the file, indicates which object values are read</param>
    ''' <param name="ParamType">The parameter for which extreme values are to be found</param>
    ''' <param name="MaxMin">Indicates whether to find Max or Min value</param>
    ''' <param name="AllTime">Indicates if values for all time steps are searched for.
    ''' If FALSE then only values between TimeStart and TimeEnd are considered. If AllTime is 
    ''' set then the output data from 0 to ActualNumberTimeSteps is looked into.</param>
    ''' <param name="timeStart">The starting time (hr) for reading the data.  If
    ''' Alltime, the user sets the time start but it is not used in the 
    ''' determination of the max/min time step.  AllTime is not set is only
    ''' available to an Xstream query.</param>
    ''' <param name="timeEnd">The ending time (hr) for reading the data</param>
    ''' <param name="timeStepStart">The starting time step (hr) for reading the data</param>
    ''' <param name="timeStepEnd">The ending time step (hr) for reading the data</param>
    ''' <param name="Units">Fixed, Dynamic or base units</param>
    ''' <returns>The value is returned in the base units</returns>
    Friend Function GetMaxMinValue(ByRef ObjectType As TransObjTypeEnum, ByRef ObjectIndexInFile As Integer, ByRef ParamType As Integer, _
                        ByRef MaxMin As MaxMinEnum, Optional ByRef AllTime As Boolean = True, Optional ByRef timeStart As Single = 0, _
                        Optional ByRef timeEnd As Single = -1, Optional ByRef timeStepStart As Integer = -1, Optional ByRef timeStepEnd As Integer = -1, _
                        Optional ByRef Units As String = "None", Optional ByRef ReturnInBaseUnits As Boolean = True) As Single
        Dim numPoints As Long
        Dim Values() As Single
        Dim ReturnValue As Single

        'First get the list of values to compare over the specified range
        If AllTime Then
            ' The count includes step 0, so it is NumTimeSteps + 1.
            numPoints = NumTimeSteps + 1
        Else
            ' An explicit step range takes priority over the times. Both ends must be 0 or more
            ' for it to be used.
            If timeStepStart >= 0 And timeStepEnd >= 0 Then
                numPoints = timeStepEnd - timeStepStart + 1
            Else
                numPoints = OUTPUT.GetNearestTimeStep(timeEnd, False) - OUTPUT.GetNearestTimeStep(timeStart, False) + 1
            End If
        End If
        ' An empty or inverted range returns the Single default of 0, which callers cannot tell
        ' apart from a real value of 0.
        If numPoints <= 0 Then Exit Function
        ' Allocates numPoints + 1 slots, from 0 to numPoints.
        ReDim Values(numPoints)
        'Get the range of values 
        If AllTime Then
            ' timeStepStart, timeStepEnd, timeStart and timeEnd are ByRef, so with AllTime this
            ' overwrites the caller's own variables. numPoints was already computed above from
            ' NumTimeSteps, so the step range here must stay 0 to NumTimeSteps to match it.
            timeStepStart = 0
            timeStepEnd = NumTimeSteps
            timeStart = 0
            timeEnd = -1
        End If
        ' Values are always read in base units. Only the single extreme value is converted below.
        GetRangeValues(ObjectType, ObjectIndexInFile, ParamType, numPoints, Values, timeStart, timeEnd, _
                timeStepStart, timeStepEnd, "None", True)
        'Now calculate the min or Max and convert to the proper units
        ReturnValue = MaxMinSet(numPoints, Values, MaxMin, Nothing)
        If ReturnInBaseUnits = True Then
            GetMaxMinValue = ReturnValue
        Else
            ' The Units argument is used only here, when ReturnInBaseUnits is False.
            GetMaxMinValue = CodeBase.UNITS.ConvertValue(ObjectType, ReturnValue, Units, "None")
        End If

    End Function

    ''' <summary>
    ''' Actually removes the output file, making use of the transient output file
    ''' name of the active scenario.  The output file is created in prepare to run a model.
    ''' </summary>
    ''' <remarks>This routine should be called by a class environment with the file 
    ''' already open.  The environment should take care of removing the file.</remarks>
    Friend Sub CloseAndDeleteFile()

        If EXE_Mode Then
            ' In EXE mode a failed close or delete is skipped, so the state below is still reset.
            On Error Resume Next
        End If

        ' OutFileNum of 0 means no file is open.
        If OutFileNum > 0 Then FileClose(OutFileNum)

        OutFileNum = 0
        ' The class is marked closed before the delete, so it reports closed even if the delete
        ' fails in EXE mode.
        FileIsOpen = False
        With CompData.ScenarioMgr.ActiveScenario
            If FileExists(.TransientOutputFileNameFullPath) Then
                Kill(.TransientOutputFileNameFullPath)
            End If
            ' The name is cleared even when the file no longer existed.
            .TransientOutputFileName = ""
        End With

        'Reset file info data
        ClearFileInfoData()

    End Sub

#End Region


End Class
