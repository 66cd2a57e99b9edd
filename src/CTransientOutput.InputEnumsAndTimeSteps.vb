Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class CTransientOutput

    ' Values for each of the data items in the input section of one Hammer transient data file.
    ' Because the input data items for each junction type can vary, we have to store the data item
    ' values in a variable length array.

    ' Enumeration to make future modifications easy!!
    Private Enum JctInputDataEnum
        ''' <summary>
        ''' Each value is the position of one general item in a junction input record. These items
        ''' come before the type-specific items held in JctSpecData.
        ''' </summary>
        jctinputTag = 0
        jctinputJctType = 1
        jctinputUpElev = 2
        jctinputDownElev = 3
        jctinputRho = 4
        jctinputSpecCond = 5
        jctinputIsExitType = 6
        jctinputSpecByteFlag = 7
        jctinputNumPipes = 8
        jctinputPipeList = 9
    End Enum
    ''' <summary>
    ''' One entry per junction read from the file. GetJctSpecInputData splits JctSpecData on ":" and
    ''' reads its items by 1-based position.
    ''' </summary>
    Private Structure JctInputStruct
        '--------------------------------------------------
        ' General Data Available for All Node Types
        '--------------------------------------------------
        Friend JctTag As Integer
        Friend JctType As Integer
        Friend UpElev As Single
        Friend DownElev As Single
        Friend Rho As Single
        Friend SpecCond As Integer 'True/False (Values directly recorded or calculated? or matched by iteration?)
        Friend IsExitType As Integer 'True/False (Exit, Boundary, Reservoir)
        Friend JctSpecByteFlag As Integer 'Flag/Code (Specifies Jct ProjDef)
        Friend NumPipes As Integer 'Integer
        Friend PipeTagList As String 'Comma Delimited List
        Friend JctSpecData As String 'Comma Delimited List
    End Structure

    Public Enum PipeInputDataEnum
        pipeinputTag = 0
        pipeinputRho = 1
        pipeinputArea = 2
        pipeinputHtoP = 3
        pipeinputUpJctTag = 4
        pipeinputDownJctTag = 5
        pipeinputLenTotFeet = 6
        pipeinputNumLenSegs = 7
        pipeinputBeginElevFeet = 8
        pipeinputAP = 9
        pipeinputVapPres = 10
        pipeinputEndElevFeet = 11
        pipeinputSegLens = 12
        pipeinputSegElevs = 13
    End Enum

    Private Structure PipeInputStruct
        Friend PipeTag As Integer
        Friend Rho As Single
        Friend Area As Single
        Friend HtoP As Single
        Friend UpJctTag As Integer
        Friend DownJctTag As Integer
        Friend LenTotFeet As Single
        Friend NumLenSegs As Integer
        Friend BeginElevFeet As Single
        Friend EndElevFeet As Single
        Friend AP As Single
        Friend VP As Single
    End Structure

    ''' <summary>
    ''' Record items are numbered from 1. Max equals the last real item (55), so a new item needs
    ''' Max raised with it.
    ''' </summary>
    Private Enum generalRecDefEnum
        generalRecDefFileVersion = 1
        generalRecDefAppNumber = 2
        generalRecDefAppVersion = 3
        generalRecDefDateCreated = 4
        generalRecDefNumPipes = 5
        generalRecDefNumStaticPipeParams = 6
        generalRecDefNumPipeParams = 7
        generalRecDefNumJcts = 8
        generalRecDefNumStaticJctParams = 9
        generalRecDefNumJctParams = 10
        generalRecDefNumPumps = 11
        generalRecDefNumPumpParams = 12
        generalRecDefNumValves = 13
        generalRecDefNumValveParams = 14
        generalRecDefNumHexs = 15
        generalRecDefNumHexParams = 16
        generalRecDefNumTanks = 17
        generalRecDefNumTankParams = 18
        generalRecDefGSCVariables = 19
        generalRecDefGSCGoals = 20
        generalRecDefNumDataSets = 21
        generalRecDefVarProps = 22
        generalRecDefPAmbient = 23
        generalRecDefXTS = 24
        generalRecDefGSC = 25
        generalRecDefSizing = 26
        generalRecDefNumTimeSteps = 27
        generalRecDefFrequency = 28
        generalRecDefDeltaTime = 29
        generalRecDefStartTime = 30
        generalRecDefStopTime = 31
        generalRecDefNumOptPipes = 32
        generalRecDefNumOptPipeParams = 33
        generalRecDefNumOptPumps = 34
        generalRecDefNumOptPumpParams = 35
        generalRecDefNumOptCVs = 36
        generalRecDefNumOptCvParams = 37
        generalRecDefNumOptGenJcts = 38
        generalRecDefNumOptGenJctParams = 39
        generalRecDefSLRRun = 40
        generalRecDefNumSlurryParams = 41
        generalRecDefFluidSource = 42
        generalRecDefNumPureFluids = 43
        generalRecDefNumFluidPipeParams = 44
        generalRecDefNumFluidJctParams = 45
        generalRecDefNumPipeCRParams = 46
        generalRecDefNumJctCRParams = 47
        generalRecDefNumPAmbientVariation = 48
        generalRecDefNumPAmbientDensity = 49
        generalRecDefNumPAmbientPairs = 50
        generalRecDefCavitationModeled = 51
        generalRecDefPartiallFullPipes = 52
        generalRecDefTotalDARecords = 53
        generalRecDefNumForceSets = 54
        generalRecDefNumParamsPerForceSet = 55
        generalRecDefMax = 55
    End Enum

    ' Conveience functions that GoHammer can use that need to determine whether dynamic calculations have been successfully completed
    Friend Function GetTimeStepForData() As Single
        GetTimeStepForData = Me.DeltaTime
    End Function

    Friend Function GetNumberOfTimeSteps() As Integer
        GetNumberOfTimeSteps = Me.NumTimeSteps
    End Function

    Friend Function GetFrequencyForData() As Integer
        GetFrequencyForData = Me.Frequency
    End Function

    Friend Function GetStartTimeForData() As Single
        GetStartTimeForData = Me.StartTime
    End Function

    Friend Function GetStopTimeForData() As Single
        GetStopTimeForData = Me.StopTime
    End Function

    ''' <summary>
    ''' Both indexes are 1-based. Returns 0 for an unknown junction, for a junction type with no
    ''' specific items, or for an item index past the list. For example, JctSpecData "1.5:2:3" with
    ''' DataItemIndex 2 gives 2.0. CSng throws on an item that is not numeric, and nothing here
    ''' catches it.
    ''' </summary>
    Private Overloads Function GetJctSpecInputData(ByVal FileJctIndex As Integer, ByVal DataItemIndex As Integer) As Single
        Dim NumberOfItems As Integer
        Dim JctDataString() As String

        ' Return the data value for the FileJctIndex,DataItemIndex element of the collection
        If FileJctIndex <= 0 Or FileJctIndex > Me.NumJctsInFile Then
            ' Invalid Index for the requested junction
            GetJctSpecInputData = 0!
        Else
            ' The item count comes from the junction type, not from the stored string. A count of
            ' zero skips parsing, even when the string holds data.
            NumberOfItems = GetNumJctSpecInputItems(Me.JctInputData(FileJctIndex).JctType)
            If NumberOfItems = 0 Then
                ' No junction specific items for the junction type
                GetJctSpecInputData = 0!
            Else
                JctDataString = Me.JctInputData(FileJctIndex).JctSpecData.Split(":")

                ' Item n is element n-1 of the split array.
                If DataItemIndex <= 0 Or (DataItemIndex - 1) > JctDataString.GetUpperBound(0) Then
                    ' Invalid Index for the requested item in the junction!
                    GetJctSpecInputData = 0!
                Else
                    GetJctSpecInputData = CSng(JctDataString(DataItemIndex - 1))
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Mdot * D / (mu * A), which equals rho * V * D / mu because Mdot = rho * V * A. For example,
    ''' Mdot 10, D 0.5, mu 0.001 and A 0.2 give 25000. The inputs must be in consistent units. A
    ''' zero viscosity or area gives Infinity or NaN in Single arithmetic, not an exception.
    ''' </summary>
    Private Function PipeReynoldsNum_Fathom(ByVal FilePipeIndex As Integer, ByVal LocalMdot As Single) As Single
        Dim ID As Single
        Dim Visc As Single
        Dim A As Single
        ID = Me.GetSingleValue(TransObjTypeEnum.TransObjTypePipe, FilePipeIndex, 103, 0!, -1, "None", True, 0)
        Visc = Me.GetSingleValue(TransObjTypeEnum.TransObjTypePipe, FilePipeIndex, 104, 0!, -1, "None", True, 0)
        A = Me.GetSingleValue(TransObjTypeEnum.TransObjTypePipe, FilePipeIndex, 61, 0!, -1, "None", True, 0)

        PipeReynoldsNum_Fathom = (LocalMdot * ID) / (Visc * A)

    End Function

    ''' <summary>
    ''' The file counts as complete only when the cost report record is known and a read at it
    ''' succeeds. Any exception counts as incomplete. The read moves the file position, so callers
    ''' must not rely on where the file was left.
    ''' </summary>
    Private Function IsFileComplete() As Boolean

        Dim teststring As String
        Dim testsingle As Single

        'Try to find the costreport record for the file
        If Me.StartingCostReportRecord = 0 Then
            IsFileComplete = False
        Else
            Try
                'Try to read the starting cost report
                If Me.ASCIIFile = False Then
                    ' Binary files read the Single just before the cost report record. ASCII files
                    ' read the next line from the current position.
                    FileGet(Me.OutFileNum, testsingle, Me.StartingCostReportRecord - 1)
                Else
                    teststring = LineInput(Me.OutFileNum)
                End If
                IsFileComplete = True
            Catch ex As Exception
                IsFileComplete = False
            End Try
        End If
    End Function

End Class
