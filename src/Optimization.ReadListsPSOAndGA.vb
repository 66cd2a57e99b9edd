Option Strict Off
Option Explicit On

Imports System
Imports System.Runtime.InteropServices
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraTreeList


Partial Module Optimization

    ' parameters used in the optimization
    ' -- positive is a regular design variable
    ' -- negative is a height if upper and lower are specified separately
    ' -- doesn't assign 0 to anything because variable 0 doesn't exist

#Region "List"

    '=====================================================================================
    ' Subroutine controls the adding of an indexed discrete pipe size database to a range set
    '=====================================================================================

    Friend Sub AddRangeSetCostDB(ByRef rangeSetIndex As Integer, ByRef DBDesc As String)
        ' itn.99 01.07.2024 
        ' Add a database to the NumCostDBs database's costing database array

        Dim idxList As Integer
        Dim idxDB As Integer

        With PipeSizeRange(rangeSetIndex)
            idxDB = 0
            ' look for db in used list
            For idxList = 1 To .NumCostDBsUsed
                If .CostDBDesc(idxList) = DBDesc Then
                    idxDB = idxList
                    Exit For
                End If
            Next

            ' Adding a description that is already listed does nothing, so each one appears at
            ' most once.
            If idxDB = 0 Then
                ' if not in used list, then add it
                .NumCostDBsUsed = .NumCostDBsUsed + 1
                ReDim Preserve .CostDBDesc(.NumCostDBsUsed)
                .CostDBDesc(.NumCostDBsUsed) = DBDesc
            End If
        End With
    End Sub

    '=====================================================================================
    Friend Function IsRangeSetAllCostDBsSelected(ByRef rangeSetIndex As Integer) As Boolean
        ' itn.99 01.07.2024 
        ' Check if range set is designated to accept all costing databases 

        With PipeSizeRange(rangeSetIndex)
            ' %ALL% counts only when it is the single entry. Adding any other description next to
            ' it turns this test off.
            If .NumCostDBsUsed = 1 Then
                If (.CostDBDesc(1) = "%ALL%") Then
                    IsRangeSetAllCostDBsSelected = True
                Else
                    IsRangeSetAllCostDBsSelected = False
                End If
            Else
                IsRangeSetAllCostDBsSelected = False
            End If
        End With
    End Function

    '=====================================================================================
    Friend Function IsRangeSetCostDBUsed(ByRef rangeSetIndex As Integer, ByRef DBDesc As String) As Boolean
        ' itn.99 01.07.2024 
        ' Check if costing database is already in used list for range set

        Dim idxList As Integer
        Dim idxDB As Integer

        With PipeSizeRange(rangeSetIndex)
            ' When %ALL% is selected, every description counts as used, even one that is not in
            ' the list.
            If IsRangeSetAllCostDBsSelected(rangeSetIndex) Then
                idxDB = 1
            Else
                idxDB = 0
                ' look for db in used list
                For idxList = 1 To .NumCostDBsUsed
                    If .CostDBDesc(idxList) = DBDesc Then
                        idxDB = idxList
                        Exit For
                    End If
                Next
            End If

            If idxDB > 0 Then
                IsRangeSetCostDBUsed = True
            Else
                IsRangeSetCostDBUsed = False
            End If
        End With
    End Function

    '=====================================================================================
    Friend Sub RemoveRangeSetCostDB(ByRef rangeSetIndex As Integer, ByRef DBDesc As String)
        ' itn.99 01.07.2024 
        ' Remove a database from NumCostDBs database's costing database array

        Dim idxList As Integer
        Dim idxDB As Integer

        With PipeSizeRange(rangeSetIndex)
            idxDB = 0
            For idxList = 1 To .NumCostDBsUsed
                If .CostDBDesc(idxList) = DBDesc Then
                    idxDB = idxList
                    Exit For
                End If
            Next

            If idxDB > 0 Then
                ' remove database from used list by replacing it with last one in the list
                .CostDBDesc(idxDB) = .CostDBDesc(.NumCostDBsUsed)
                .NumCostDBsUsed = .NumCostDBsUsed - 1
                ReDim Preserve .CostDBDesc(.NumCostDBsUsed)
            End If
        End With
    End Sub

    '=====================================================================================
    Friend Sub ClearAllRangeSetCostDBs(ByRef rangeSetIndex As Integer)
        ' itn.99 01.07.2024 
        ' Clear range set's costing databases that were being used 

        With PipeSizeRange(rangeSetIndex)
            ' The count must be zeroed along with the array, because the other list routines loop
            ' 1..NumCostDBsUsed.
            .NumCostDBsUsed = 0
            Erase .CostDBDesc
        End With
    End Sub

    '=====================================================================================
    '   This subroutine reads the pump lists saved with the group.
    '=====================================================================================
    Friend Sub ReadPumpListsFromFile(ByRef FileNum As Integer)
        ' While this is active, a runtime error skips only the failing statement and reading goes
        ' on.
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim ErrNumber As Integer
        Dim idxList As Integer
        Dim idxPumpInList As Integer
        Dim DataType As Integer
        Dim idxColon As Integer
        Dim numPumpInList As Integer
        Dim numPumpsInList As Integer
        Dim PumpNum As Integer
        Dim PumpName As String
        Dim PumpPower As String
        Dim IgnoreCase As Boolean
        Dim strItem As String
        Dim sExist As String
        Dim AllLine As String

        DataType = 0

        NEWReadNumberOfItems(FileNum, "Number Pump Lists", numPumpsInList, ErrNumber, False)
        If ErrNumber <> 0 Then
            Exit Sub 'returns if "Number Pump Lists" is invalid
        End If

        For idxList = 1 To numPumpsInList
            'replaces blank lines with a value instead of skipping them
            AllLine = NewLineInput(FileNum)
            'Evaluates the 9 character string "Pump List". If the strings do not match, it exits the sub.
            'Once a blank line is read, the loop breaks in the sub
            If AllLine.Substring(0, 9) <> "Pump List" Then Exit Sub
            ' Moves the parse position past the "=" and the space that SaveJctOptParameters writes
            ' after it.
            idxColon = AllLine.IndexOf("=") + 2
            GetStringData(AllLine, idxColon, DataType, sExist, ErrNumber, True)
            sExist = AddFluidComma(sExist, True)

            IgnoreCase = False
            For i = 1 To NumberOfProjectPumpLists
                If PumpLists(i).ListName = sExist Then
                    IgnoreCase = True
                    Exit For
                End If
            Next i
            If IgnoreCase = True Then
                'AST-2024-001163
                strItem = "Pump List: " & sExist & " already exists."
                ShowMessage(strItem, vbOKOnly, MsgBoxStyle.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                ' The duplicate is not added, but its entry lines are still read and discarded so
                ' the next read starts at the following list header.
                GetIntegerData(AllLine, idxColon, DataType, numPumpInList, ErrNumber)
                For i = 1 To numPumpInList
                    AllLine = NewLineInput(FileNum)
                Next i
            Else
                'Add the new item
                NumberOfProjectPumpLists = NumberOfProjectPumpLists + 1
                'The old sarray (PumpLists) is extended until the next item is entered
                ReDim Preserve PumpLists(NumberOfProjectPumpLists)
                With PumpLists(NumberOfProjectPumpLists)
                    .ListName = sExist
                    GetIntegerData(AllLine, idxColon, DataType, .NumPumpsInList, ErrNumber)
                    If .NumPumpsInList > 0 Then
                        ReDim .PumpName(.NumPumpsInList)
                        ReDim .PumpCustomIndex(.NumPumpsInList)
                        ReDim .PumpSource(.NumPumpsInList)
                        ReDim .PumpPower(.NumPumpsInList)
                    End If
                    For idxPumpInList = 1 To .NumPumpsInList
                        'replaces blank lines with a value instead of skipping them
                        AllLine = NewLineInput(FileNum)
                        idxColon = 1
                        GetIntegerData(AllLine, idxColon, DataType, PumpNum, ErrNumber)
                        ' The leading number on each entry line must equal the list's position in
                        ' the file, because SaveJctOptParameters writes the list index there. On a
                        ' mismatch the list is kept with zero entries and reading this list stops.
                        If PumpNum <> idxList Then
                            .NumPumpsInList = 0
                            Exit For
                        End If
                        GetStringData(AllLine, idxColon, DataType, PumpName, ErrNumber, True)
                        PumpName = AddFluidComma(PumpName, True)
                        .PumpName(idxPumpInList) = PumpName
                        GetIntegerData(AllLine, idxColon, DataType, .PumpSource(idxPumpInList), ErrNumber)
                        ' check if it is a customized pump
                        .PumpCustomIndex(idxPumpInList) = GetCustomCompIndex(.PumpName(idxPumpInList))
                        ' then get source index number
                        If .PumpCustomIndex(idxPumpInList) > 0 Then
                            .PumpSource(idxPumpInList) = CustomJctObj(.PumpCustomIndex(idxPumpInList)).DBSourceNum
                        Else
                            ' search database list for pump
                            .PumpSource(idxPumpInList) = 0
                        End If
                        GetStringData(AllLine, idxColon, DataType, PumpPower, ErrNumber, True)
                        .PumpPower(idxPumpInList) = PumpPower
                    Next   'idxPumpInList
                End With   ' PumpList
            End If
        Next

    End Sub


    '=====================================================================================
    ' Subroutine controls the saving of optimization data to a file
    '=====================================================================================

    Friend Sub SaveJctOptParameters(ByRef FileNum As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim idxConstraint As Integer
        Dim idxJctList As Integer
        Dim idxJct As Integer
        Dim AllLine As String

        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[JUNCTION LISTS]")
        PrintLine(FileNum, "Number Junction Lists =" & ToSTR(NumberOfProjectJctLists))

        For idxJctList = 1 To NumberOfProjectJctLists
            With JctLists(idxJctList)
                ' Header format is "Jct List n= name,count". The reader compares the first 8
                ' characters and takes the count that follows the name.
                AllLine = "Jct List " & ToSTR(idxJctList) & "= " & RemoveFluidComma(.ListName, "", True)
                AllLine = AllLine & "," & ToSTR(.NumJctsInList)
                PrintLine(FileNum, AllLine)
                For idxJct = 1 To .NumJctsInList
                    ' This format must stay in step with ReadJctListsFromFile, which checks this
                    ' leading list index. That reader also applies AddFluidComma to names written
                    ' with RemoveFluidComma.
                    AllLine = "".PadLeft(3) & ToSTR(idxJctList)
                    AllLine = AllLine & "," & RemoveFluidComma(.JctName(idxJct), "", True)
                    AllLine = AllLine & ", " & ToSTR(.JctSource(idxJct))
                    PrintLine(FileNum, AllLine)
                Next
            End With
        Next

        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[JUNCTION CONSTRAINT SETS]")
        With JctConstraints
            PrintLine(FileNum, "Number Constraint Sets =" & Str(.NumConstraintSets))

            For idxConstraint = 1 To .NumConstraintSets
                .WriteConstraintSet(idxConstraint, FileNum, idxConstraint)
            Next
        End With

    End Sub

    '=====================================================================================
    ' Subroutine controls the loading of junction lists from a file
    '     03/01/2011 itn.222  Test for blank lines before calling sub
    '=====================================================================================

    Friend Sub ReadJctListsFromFile(ByRef FileNum As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim ErrNumber As Integer
        Dim idxList As Integer
        Dim idxJctInList As Integer
        Dim DataType As Integer
        Dim idxColon As Integer
        Dim numJctInList As Integer
        Dim numJctsInList As Integer
        Dim JctNum As Integer
        Dim JctName As String
        Dim IgnoreCase As Boolean
        Dim strItem As String
        Dim sExist As String
        Dim AllLine As String

        DataType = 0

        NEWReadNumberOfItems(FileNum, "Number Junction Lists", numJctsInList, ErrNumber, False)
        If ErrNumber <> 0 Then
            Exit Sub 'returns if "Number Junction Lists" is invalid
        End If

        For idxList = 1 To numJctsInList
            'replaces blank lines with a value instead of skipping them
            AllLine = NewLineInput(FileNum)
            'Evaluates the 8 character string "Jct List". If the strings do not match, it exits the sub.
            'Once a blank line is read, the loop breaks in the sub
            If AllLine.Substring(0, 8) <> "Jct List" Then Exit Sub
            ' Moves the parse position past the "=" and the space that SaveJctOptParameters writes
            ' after it.
            idxColon = AllLine.IndexOf("=") + 2
            GetStringData(AllLine, idxColon, DataType, sExist, ErrNumber, True)
            sExist = AddFluidComma(sExist, True)

            IgnoreCase = False
            For i = 1 To NumberOfProjectJctLists
                If JctLists(i).ListName = sExist Then
                    IgnoreCase = True
                    Exit For
                End If
            Next i
            If IgnoreCase = True Then
                'AST-2024-001163
                strItem = "Junction List: " & sExist & " already exists."
                ShowMessage(strItem, vbOKOnly, MsgBoxStyle.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                ' The duplicate is not added, but its entry lines are still read and discarded so
                ' the next read starts at the following list header.
                GetIntegerData(AllLine, idxColon, DataType, numJctInList, ErrNumber)
                For i = 1 To numJctInList
                    AllLine = NewLineInput(FileNum)
                Next i
            Else
                'Add the new item
                NumberOfProjectJctLists = NumberOfProjectJctLists + 1
                'The old sarray (JctLists) is extended until the next item is entered
                ReDim Preserve JctLists(NumberOfProjectJctLists)
                With JctLists(NumberOfProjectJctLists)
                    .ListName = sExist
                    GetIntegerData(AllLine, idxColon, DataType, .NumJctsInList, ErrNumber)
                    If .NumJctsInList > 0 Then
                        ReDim .JctName(.NumJctsInList)
                        ReDim .JctCustomIndex(.NumJctsInList)
                        ReDim .JctSource(.NumJctsInList)
                    End If
                    For idxJctInList = 1 To .NumJctsInList
                        'replaces blank lines with a value instead of skipping them
                        AllLine = NewLineInput(FileNum)
                        idxColon = 1
                        GetIntegerData(AllLine, idxColon, DataType, JctNum, ErrNumber)
                        ' The leading number on each entry line must equal the list's position in
                        ' the file, because SaveJctOptParameters writes the list index there. On a
                        ' mismatch the list is kept with zero entries and reading this list stops.
                        If JctNum <> idxList Then
                            .NumJctsInList = 0
                            Exit For
                        End If
                        GetStringData(AllLine, idxColon, DataType, JctName, ErrNumber, True)
                        JctName = AddFluidComma(JctName, True)
                        .JctName(idxJctInList) = JctName
                        GetIntegerData(AllLine, idxColon, DataType, .JctSource(idxJctInList), ErrNumber)
                        ' check if it is a customized junction
                        .JctCustomIndex(idxJctInList) = GetCustomCompIndex(.JctName(idxJctInList))
                        ' then get source index number
                        If .JctCustomIndex(idxJctInList) > 0 Then
                            .JctSource(idxJctInList) = CustomJctObj(.JctCustomIndex(idxJctInList)).DBSourceNum
                        Else
                            ' search database list for junction
                            .JctSource(idxJctInList) = 0
                        End If
                    Next   'idxJctInList
                End With  'JctList
            End If
        Next   'idxList

    End Sub

    ' Create a sub that fills the pipe ID combo box with pipe numbers which have optimization flag greater than 3
    ' The SelfPipeNumber is used to prevent the pipe from listing itself
    Friend Sub LoadPipeOptList(ByRef SourceControl As AFTComboBox, Optional ByRef SelfPipeNumber As Integer = -1)
        Dim i As Integer
        Dim NumPipesOptimized As Integer
        Dim idxPipe As Integer
        Dim ComponentNumbers() As Integer    'pointers to pipe components    

        NumPipesOptimized = 0

        If EXE_Mode Then On Error Resume Next

        'test for existing
        If MaxPipeIndex > 0 Then

            ReDim ComponentNumbers(MaxPipeIndex)
            For idxPipe = 1 To MaxPipeIndex
                ' Only pipes at or above AD_OPT are listed. Pipe numbers, not indices, are
                ' collected so they can be sorted.
                If PipeObj(idxPipe).OptimizeFlag >= OptimizeFlagEnum.AD_OPT Then
                    NumPipesOptimized = NumPipesOptimized + 1
                    ComponentNumbers(NumPipesOptimized) = PipeObj(idxPipe).Number
                End If
            Next

        End If

        If NumPipesOptimized > 0 Then
            ReDim Preserve ComponentNumbers(NumPipesOptimized)
            Sort_Integer_Array(ComponentNumbers, NumPipesOptimized)
        End If

        ' find the optimized pipes
        With SourceControl
            .BindStart()
            .BindEnd()

            For i = 1 To NumPipesOptimized
                'pass up if the component number is same as the pipe that we are working on
                If SelfPipeNumber <> ComponentNumbers(i) Then
                    ' The sorted array holds pipe numbers, so each number is mapped back to a
                    ' PipeObj index.
                    idxPipe = PipeIndexFromTag(ComponentNumbers(i))
                    SourceControl.AFTListAdd(PipeObj(idxPipe).NumberAndName(False, 1, False), ComponentNumbers(i))
                End If
            Next
        End With
    End Sub

#End Region

#Region "Optimization Operation"

    '  -----------------------------------------------------------
    '  itn 01.07.2019 Function created in O_Shared for symmetry between projects
    '  And so that all optimization operations could be in Optimization.bas
    '  -----------------------------------------------------------
    Friend Sub OptimizePSO(ByRef Info As Integer, ByRef CallPSO As Integer)
        Dim deltaV As Single
        Dim valnInitRandom As Integer
        Dim valnPointsInPop As Integer
        Dim valnMaxIters As Integer
        Dim EngineFailed As Boolean

        valnPointsInPop = IPRM(1)
        valnInitRandom = 0
        valnMaxIters = IPRM(2)

        NumObjectives = 1
        If NumDiscreteDesignVariables > 0 And OptimizationData.OptimizeLevel = SolveObjEnum.DISCRETEOPT Then

            If CallPSO = 0 Then
                If Info > 0 Then
                    ' set up app variables for discrete optimization starting from current design
                    TransferAppVarsToGA(IPRM(1))
                End If

                ' Make 0-based versions of the Xl, Xu and consvalu variables
                ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, True, 0)
                ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, True, 0)
                ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, True, 0)
                ShiftArrayBase(IWK, IWK_Base0, True, 0)
                ShiftArrayBase(WK, WK_Base0, True, 0)

                X_Ref(0) = 0
                Try
                    CPSO(Info, valnInitRandom, valnPointsInPop, X_User(0), valnMaxIters, NumDesignVariables,
                         NumConstraints, DesignVariableLowerBound_Base0(0), DesignVariableUpperBound_Base0(0), X_Ref(0), NumDesignVariables, DiscreteSetArray(0),
                         IPRM_GA(0), RPRM_GA(0), X_Generated(0), X_Objectives(0), ConstraintValue_Base0(0))
                Catch ex As Exception
                    ShowMessage(ex, Nothing, "")
                    EngineFailed = True
                End Try


                ' Put the 0-based Xl, Xu and consvalu variables back to the 1-based version
                ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, False, 0)
                ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, False, 0)
                ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, False, 0)
                ShiftArrayBase(IWK, IWK_Base0, False, 0)
                ShiftArrayBase(WK, WK_Base0, False, 0)
                If EngineFailed Then
                    ' No usable generation was produced, so the run ends here.
                    Info = 0
                Else
                CallPSO = 1

                ' A value of -1, set by InitializeGA, means stall counting has not started, and
                ' this block leaves it at -1.
                If NumGenSinceImproveGA >= 0 Then
                    NumGenSinceImproveGA = NumGenSinceImproveGA + 1
                End If

                ' Info = 0 tells the caller the run has ended. Any of these three conditions stops
                ' the run: Info = 2 from the solver, more stalled generations than NConvergeGA, or
                ' a user stop.
                If Info = 2 Or (NumGenSinceImproveGA > NConvergeGA) Or UserStopGA Then
                    ' kill CPSO
                    ' Note: the user should see the best discrete solution found so far, which
                    ' may have degraded from previous continuous solutions.

                    ' pick the best discrete solution
                    Info = 0

                    ' transfer the discrete optimization results into app variables
                    ' continuous values are stored in internal variables
                    TransferGAVarsToApp(1)

                    ' If solution is infeasible replace it with the best continuous solution
                    If ConstraintViolated(deltaV, True) Then
                        ' Copies NumDesignVariables + 1 elements, so element 0 is included along
                        ' with the 1-based range 1..NumDesignVariables.
                        System.Array.Copy(bestGADiscretes, DesignVariableValue, NumDesignVariables + 1)
                    End If
                End If
                End If

            End If

            ' Runs in the same call that just set CallPSO to 1 after the solver returned, so
            ' population member 1 is moved into the app variables right away. CallPSO then counts
            ' up to IPRM(1) and wraps to 0, so the next call goes back to the solver. With IPRM(1)
            ' = 4 the calls step 1, 2, 3, 4, and then 0.
            If CallPSO > 0 And Info > 0 Then
                ' Before loading the next member, the results for the member loaded on the
                ' previous call are written back.
                If CallPSO > 1 Then
                    ' Move values to current GA arrays, but maybe not best ones
                    TransferAppVarsToGA(CallPSO - 1)
                End If

                If CallPSO <= IPRM(1) Then
                    'Extract best values since arrays might not match
                    TransferGAVarsToApp(CallPSO)
                End If

                CallPSO = CallPSO + 1
                If CallPSO > IPRM(1) Then
                    CallPSO = 0
                End If
            End If
        End If

        ' This runs on every call, whatever the method or solve level.
        If CurrentDiscreteDV = 0 Then
            NewDiscreteDV = True
            CurrentDiscreteDV = 1
        End If

    End Sub


    '=====================================================================================
    '  itn 01.09.2018 I moved this code from OptimizeFcn(). I broke OptimizeFcn code conversion
    '  in Branch Version 10r5.
    '       and 25.04.2016 added display of population size and maximum generations
    '      modified 08/09/2002
    '  Also note that this code currently uses the same setting-up routine for the
    '  the continuous part of an M-DENS and Cost+CP Cap if M-DENS is to be run or it is a
    '  mixed discrete-continuous type optimization
    '=====================================================================================
    Friend Sub InitializeGA()
        Dim i As Integer
        Dim n As Long
        Dim nPop As Long
        Dim idxPipe As Integer
        Dim iR As Integer
        Dim nPSsize As Long
        Dim maxD As Long

        ' store continuous variable results
        If IsGAContinuousTypeMethod() Then
            ' Saves the continuous solution before the discrete stage overwrites the working
            ' arrays. The constraint copy is sized at least 1, so it exists even with no
            ' constraints.
            ReDim ContinuousDesignVariableValue(NumDesignVariables)
            If NumConstraints > 0 Then
                ReDim ContinuousConstraintValue(NumConstraints)
            Else
                ReDim ContinuousConstraintValue(1)
            End If
            ContinuousObjective = objective
            For idxPipe = 1 To NumDesignVariables
                ContinuousDesignVariableValue(idxPipe) = DesignVariableValue(idxPipe)
            Next
            For idxPipe = 1 To NumConstraints
                ContinuousConstraintValue(idxPipe) = ConstraintValue(idxPipe)
            Next
        End If

        ' Make sure parameter arrays are empty
        For i = 1 To 20
            RPRM(i) = 0
            IPRM(i) = 0
        Next i

        For i = 0 To 9
            RPRM_GA(i) = 0
            IPRM_GA(i) = 0
        Next i

        ' Creates a 0-based array with NumDesignVariables elements, matching the 0-based arrays
        ' passed to CPSO.
        ReDim X_Ref(NumDesignVariables - 1) ' X_Ref used by CPSO

        ' Get GA control parameters from OptimizationData
        For i = 1 To OptimizationData.NumGACtrlData
            With OptimizationData.GACtrlData(i)
                ' Integer parameters are rounded with NearLong. A later entry with the same
                ' ParamIndex overwrites an earlier one.
                If .ParamType = ParamTypeEnum.ParamIsInteger Then
                    IPRM(.ParamIndex) = NearLong(.ParamVal, True)
                ElseIf .ParamType = ParamTypeEnum.ParamIsReal Then
                    RPRM(.ParamIndex) = .ParamVal
                End If
            End With
        Next

        nPop = IPRM(1)
        maxD = IPRM(2)

        'Assume to the end if not specified
        If OptimizationData.GACtrlData(5).ParamVal > 0 Then
            NConvergeGA = NearLong(OptimizationData.GACtrlData(5).ParamVal, True)
        Else
            NConvergeGA = IPRM(2)
        End If

        'Number of elements to examine in strawfeasible and kickupfeasible
        NDiscreteGA = NearLong(OptimizationData.GACtrlData(6).ParamVal, True)

        ' Update number of generations without improvement
        NumGenSinceImproveGA = -1

        ' Check range sizes and geometries
        ReDim pDVMax(NumDesignVariables) ' indicates the largest discrete index allowed for pipe size range
        ' For methods not listed here, pDVMax stays 0 and adds nothing to nPSsize.
        Select Case OptimizationData.Method
            Case OptMethodEnum.MDNL
                For n = 1 To NumDesignVariables
                    idxPipe = System.Math.Abs(DesignVariablePointer(n))
                    ' do not assign CbPipeSizeRange !
                    iR = GetPipeSizeRangeNumber(PipeObj(idxPipe).PipeSizeRangeName)

                    ' Geometry 4 has separate width and height variables. A positive pointer uses
                    ' the width count and a negative pointer uses the height count.
                    If PipeSizeRange(iR).Geometry <> 4 Then
                        pDVMax(n) = PipeSizeRange(iR).NumDiscreteSizes
                    Else
                        If DesignVariablePointer(n) > 0 Then
                            pDVMax(n) = PipeSizeRange(iR).NumDiscreteWidths
                        ElseIf DesignVariablePointer(n) < 0 Then
                            pDVMax(n) = PipeSizeRange(iR).NumDiscreteHeights
                        End If
                    End If

                Next

            Case OptMethodEnum.CostAndCPCap, OptMethodEnum.EscalationBasedMDOF, OptMethodEnum.CPcapBasedOF, OptMethodEnum.EscalationAndCPCapBasedOF
                For n = 1 To NumDesignVariables
                    idxPipe = System.Math.Abs(DesignVariablePointer(n))
                    iR = GetPipeSizeRangeNumber(PipeObj(idxPipe).PipeSizeRangeName)

                    If PipeSizeRange(iR).Geometry <> 4 Then
                        ' The discrete window is capped at twice NDiscreteGA and never left at 0.
                        ' For example, 15 sizes with NDiscreteGA = 3 gives 6. With NDiscreteGA = 0
                        ' the result is 2.
                        pDVMax(n) = Minimum(PipeSizeRange(iR).NumDiscreteSizes, NDiscreteGA * 2)
                        If pDVMax(n) = 0 Then
                            pDVMax(n) = 2
                        End If
                        CheckLowestDiscreteIndexGA(idxPipe)
                    Else
                        If DesignVariablePointer(n) > 0 Then
                            pDVMax(n) = Minimum(PipeSizeRange(iR).NumDiscreteWidths, NDiscreteGA * 2)
                            If pDVMax(n) = 0 Then
                                pDVMax(n) = 2
                            End If
                            CheckLowestDiscreteIndexGA(idxPipe)
                        ElseIf DesignVariablePointer(n) < 0 Then
                            pDVMax(n) = Minimum(PipeSizeRange(iR).NumDiscreteHeights, NDiscreteGA * 2)
                            If pDVMax(n) = 0 Then
                                pDVMax(n) = 2
                            End If
                            ' The index is negated so the height variable, not the width, is
                            ' checked.
                            CheckLowestDiscreteIndexGA(-idxPipe)
                        End If
                    End If
                Next
        End Select

        GAFailed = False

        ' Initialize variables for optimization.
        ' Compute average no. of values in discrete ranges that correspond to
        ' design variables.

        nPSsize = 0
        For n = 1 To NumDesignVariables
            nPSsize = nPSsize + pDVMax(n)
        Next

        ' Allow user to change population size with a positive value entered
        ' in the Optimization control dialogue.

        If OptimizationData.GACtrlData(1).ParamVal > 0 Then
            IPRM(1) = NearLong(OptimizationData.GACtrlData(1).ParamVal, True) * nPSsize
        Else
            If IPRM(1) = 0 Then
                IPRM(1) = 2 * nPSsize
            End If
        End If

        nPop = IPRM(1)
        ReDim pObjGA(nPop)
        ' The array is sized at least 1, so it exists when there are no constraints.
        If NumConstraints * nPop > 0 Then
            ReDim pConGA(NumConstraints * nPop)
        Else
            ReDim pConGA(1)
        End If


        ' This is one flat array holding nPop designs of NumDesignVariables entries each.
        ReDim pDesignGA(NumDesignVariables * nPop)
        ReDim bestGADiscretes(NumDesignVariables)
        ReDim currentGADiscretes(NumDesignVariables)

        With FORMIterate
            .LBL_OptMethod.Text = GetOptimizationMethodText(OptimizationData.Method, False)
            .LBL_OptMethod.Text = .LBL_OptMethod.Text & " - Population = " & ToSTR(nPop)
            ' The generation count is shown only when GACtrlData(5) gives no convergence count.
            If NearLong(OptimizationData.GACtrlData(5).ParamVal, True) <= 0 Then
                .LBL_OptMethod.Text = .LBL_OptMethod.Text & ", Generations = " & ToSTR(NearLong(OptimizationData.GACtrlData(3).ParamVal, True))
            End If
        End With

        'store initial values of parameters
        Array.Copy(IPRM, IPRMSaveDiscrete, 20)
        Array.Copy(RPRM, RPRMSaveDiscrete, 20)

        ReDim X_User(nPop * NumDesignVariables), valnParetoArray(nPop * NumDesignVariables), valdParetoDvars(nPop * NumDesignVariables), valdParetoWorstCons(nPop * NumDesignVariables), valdParetoObjs(nPop * NumDesignVariables)
    End Sub

#End Region

End Module
