' Handles the check-valve junction type. Its main routine walks a scenario string and a parent
' string field by field, using the positions IPos and ParentPos. For each of 80 numbered slots it
' appends the chosen value to one output string, TempStorage, through CompareDataString,
' CompareVariableDataString or a nested raw-data builder. Every reader call moves those positions,
' so the order of reads fixes the layout, and one extra or missing read shifts every later field.
' The remaining members set up master-default parameter codes, map older parameter codes, give
' torque unit labels, and reset or fill the transient curves and the valve loss curve chosen by
' the inertia model.
Option Strict Off
Option Explicit On


Partial Friend Class CJctCheckValve

    Private mvarRepeatTransient(1) As Integer
    ''' <summary>
    ''' Two-element arrays with indexes 0 and 1. The Index passed to ClearAllTransientData selects
    ''' the mvarTransientData entry to reset or release.
    ''' </summary>
    Private mvarTransientData(1) As CRawDataSet
    Private mvarDataOrigin(16) As String, mvarDataOriginDisplay(16) As String

	''' <summary>
	''' Returns the accumulated TempStorage. Slot numbers run from 1 to 80 in the order fields are
	''' consumed. The CompareVariableDataString calls fill slots 9, 20 and 78, and the
	''' BuildRawDataScenarioData calls fill slots 17, 31, 32, 54, 68 and 79. ScenarioDataVer and
	''' ParentDataVer are ByRef, so the caller sees the version overwrite below.
	''' </summary>
	Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As GlobalMod.datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = - 1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String

		' Under EXE_Mode a failing reader or comparer is skipped and the routine goes on, so a
		' malformed string yields a partial result instead of an exception.
		If EXE_Mode Then On Error Resume Next 
        Dim Error_Renamed As Integer
        Dim Field1, Field2 As String
        Dim NumScenarioLineObjects, TempInt, ScenarioPos As Integer
        Dim NumParentLineObjects, ParentTempInt As Integer
        'UPGRADE_NOTE: TempFld1 was upgraded to TempFld1_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Dim TempFld1_Renamed As Integer, TempFld2 As Integer, NumTransients As Integer, CounterLoc As Integer, CounterPos As Integer
        Dim DataSource As GlobalMod.datasourceEnum
        Dim TempInt1, DataLocCode As Integer
        Dim TempStr1, TempStr2 As String
        Dim TempStorage As String = ""

        'If app number is < 0 then this is the first time this routine has
        'been called for this junction during a call to build the complete
        'HCNfile string...the app number is < 0 until the main file is completed.
        '(This test replaces the top-level data source code since scenarios are
        'no longer used for the top level because all data, whether it is base or
        'scenario, is saved as an attribute of an entry in the ElementData tree prop)
        If ScenarioAppNum < 0 Then
            ' Both versions are forced to the current junction version, which the constructor sets
            ' to 9. A negative app number also matches none of the app numbers tested below, so
            ' the old-data branch cannot fire on a first call.
            ScenarioDataVer = JctTypeVerNum
            ParentDataVer = JctTypeVerNum
        End If

        'If reading data initially for a data version change then read the appropriate
        'data scenario.
        Dim IsOldData As Boolean = False
        ' Old layouts are app 1 or 11 at version 0, or app 6 or 16 at version 0 or 1. For example,
        ' app 6 at version 1 is old and at version 2 is not. An old scenario string carries one
        ' leading field that is read and dropped here; this moves only IPos, and the parent string
        ' is not advanced.
        If ScenarioAppNum = 1 Or ScenarioAppNum = 11 Then
            If ScenarioDataVer = 0 Then IsOldData = True
        ElseIf ScenarioAppNum = 6 Or ScenarioAppNum = 16 Then
            If ScenarioDataVer <= 1 Then IsOldData = True
        End If
        If IsOldData Then GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)

        '------------------------ DATA SET #1 - DATA LINE 1 --------------------------------
        'This data set contains information on the number of pipes connected, whether
        'there are variable or transient data, which inertia model, and what type of cavitation

        BuildJctTypeScenarioData = ""
        ' Set when slot 2 reads as zero. It then forces the slot 8 counter to zero and is handed
        ' to the first variable-data call.
        Dim HasBeenRead As Boolean = False

        For ScenarioPos = 1 To 8
            'This gets number of pipes connected
            GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
            GetStringData(ParentString, ParentPos, SepType, Field2, ParentTempInt, True)

            ' SetCounterFieldInfo fills CounterLoc, CounterPos and DataLocCode for this counter
            ' field. The CompareVariableDataString call after the loop then uses them to read the
            ' entries being counted, so it must run on the last fixed field before that call.
            If ScenarioPos = 8 Then 'Data Loc 9 is a counter
                SetCounterFieldInfo(ActionType, 1, CounterLoc, _
                    IPos, ScenarioString, CounterPos, _
                    ParentPos, ParentString, SepType, _
                    Field1, Field2, TempInt1, DataLocCode, 0)
                ' Example: if slot 2 read as "0", HasBeenRead is set, and whatever slot 8 holds is
                ' replaced by "0" before comparison.
                If HasBeenRead Then  'If "Counter" has been read on a previous line on an old input file, then counter = 0
                    TempInt1 = 0
                    Field1 = "0"
                End If
            ElseIf ScenarioPos = 2 Then
                ' The scenario value is tested when present; the parent value is tested only when
                ' the scenario field is empty.
                If Not String.IsNullOrEmpty(Field1) Then
                    If CInteger(Field1, False) = 0 Then HasBeenRead = True
                Else
                    If Not String.IsNullOrEmpty(Field2) Then
                        If CInteger(Field2, False) = 0 Then HasBeenRead = True
                    End If
                End If
            Else
                ' Every field except the counter passes DataLocCode 0 to CompareDataString.
                DataLocCode = 0
            End If

            CompareDataString(ActionType, TempStorage, Field1, Field2, DataSource, JctTypeDataSource, TempInt1, ParentTempInt, DataLocCode)
            ' With ActionType 4, each slot whose chosen value came from the scenario is reported
            ' to SetDataOrigin with its slot number and the scenario name.
            If ActionType = 4 And DataSource = GlobalMod.datasourceEnum.datasourceScenario Then
                SetDataOrigin(ScenarioPos, ScenarioName)
            End If
        Next ScenarioPos

        ' This value fills the slot between 8 and 10 in the numbering. It is passed together with
        ' the counter position found at slot 8.
        Error_Renamed = 1009
        CompareVariableDataString(ActionType, 1, Error_Renamed, 1, TempStorage, _
            CounterLoc, IPos, ScenarioString, CounterPos, ParentPos, ParentString, SepType, JctTypeDataSource, _
            ScenarioName, DataLocCode, HasBeenRead, -999)

        '------------------------ DATA SET #2 - DATA LINE 1 --------------------------------
        'No data

        For ScenarioPos = 10 To 16
            GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
            GetStringData(ParentString, ParentPos, SepType, Field2, ParentTempInt, True)
            CompareDataString(ActionType, TempStorage, Field1, Field2, DataSource, JctTypeDataSource, TempInt1, ParentTempInt, 0)
            If ActionType = 4 And DataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(ScenarioPos, ScenarioName)

            ' Old layouts keep five more fields after slot 10, in the scenario string only.
            ' Reading them into Field1 and discarding them moves IPos past them, while ParentPos
            ' stays where it is.
            If ScenarioPos = 10 And IsOldData Then
                'Data for Area, PhysicalTD, and Valve CD (no longer saved on new data files)
                GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
                GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
                GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
                GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
                GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
            End If
        Next ScenarioPos

        '----------- DATA SET #3 - TRANSIENTS - VERSION 1 TRANSIENT DATA -------------
        Error_Renamed = 17
        ' The nested raw data set consumes its own span of both strings through IPos and ParentPos
        ' and returns its text, which is appended directly. DataSource is then checked just as
        ' after CompareDataString.
        Field1 = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
        TempStorage = TempStorage & Field1
        If ActionType = 4 And DataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(Error_Renamed, ScenarioName)
        '************************************* TD DATA *************************************
        '************************************* TD DATA *************************************

        '----------- DATA SET #3 - TRANSIENTS - VERSION 2 TRANSIENT DATA -------------
        If ActionType <> 3 Then
            ' With ActionType 3, slots 18 to 21 are never read, so neither position moves past
            ' them and the next read in that mode is slot 22.
            For ScenarioPos = 18 To 19
                GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
                GetStringData(ParentString, ParentPos, SepType, Field2, ParentTempInt, True)
                ' Slot 19 is the counter for the variable data set numbered as slot 20.
                If ScenarioPos = 19 Then
                    SetCounterFieldInfo(ActionType, 1, CounterLoc, _
                        IPos, ScenarioString, CounterPos, _
                        ParentPos, ParentString, SepType, _
                        Field1, Field2, TempInt1, DataLocCode, 0)
                Else
                    DataLocCode = 0
                End If

                CompareDataString(ActionType, TempStorage, Field1, Field2, DataSource, JctTypeDataSource, TempInt1, ParentTempInt, DataLocCode)
                If ActionType = 4 And DataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(ScenarioPos, ScenarioName)
            Next ScenarioPos
            Error_Renamed = 1020
            CompareVariableDataString(ActionType, 1, Error_Renamed, 1, TempStorage, _
                CounterLoc, IPos, ScenarioString, CounterPos, ParentPos, ParentString, SepType, JctTypeDataSource, _
                ScenarioName, DataLocCode, False, -999)

            For ScenarioPos = 21 To 21
                GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
                GetStringData(ParentString, ParentPos, SepType, Field2, ParentTempInt, True)
                CompareDataString(ActionType, TempStorage, Field1, Field2, DataSource, JctTypeDataSource, TempInt1, ParentTempInt, 0)
                If ActionType = 4 And DataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(ScenarioPos, ScenarioName)
            Next ScenarioPos
        End If

        '------------------------ DATA SET #5 - DATA LINE 1 --------------------------------
        ' Data for old files with a value of 0 will be written to the script file to overide the program default
        HasBeenRead = False
        ' Slot 22 is tested and then always written as "0", whatever was read. If its read value
        ' was zero, a non-empty slot 24 scenario field is written as "None". Example: scenario
        ' slot 22 "0" and slot 24 "2" produce "0" and "None".
        For ScenarioPos = 22 To 28
            'These are inertia parameters
            GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
            GetStringData(ParentString, ParentPos, SepType, Field2, ParentTempInt, True)
            If ScenarioPos = 22 Then
                If Not String.IsNullOrEmpty(Field1) Then
                    If CInteger(Field1, False) = 0 Then HasBeenRead = True
                Else
                    If Not String.IsNullOrEmpty(Field2) Then
                        If CInteger(Field2, False) = 0 Then HasBeenRead = True
                    End If
                End If
                TempInt1 = 0
                Field1 = "0"
            ElseIf ScenarioPos = 24 And HasBeenRead And Not String.IsNullOrEmpty(Field1) Then
                TempInt1 = 0
                Field1 = "None"
            End If
            CompareDataString(ActionType, TempStorage, Field1, Field2, DataSource, JctTypeDataSource, TempInt1, ParentTempInt, 0)
            If ActionType = 4 And DataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(ScenarioPos, ScenarioName)
        Next ScenarioPos

        ' ActionType 3 also skips slots 29 to 34 and 38, including the raw data sets filed as
        ' slots 31 and 32.
        If ActionType <> 3 Then
            For ScenarioPos = 29 To 30
                GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
                GetStringData(ParentString, ParentPos, SepType, Field2, ParentTempInt, True)
                CompareDataString(ActionType, TempStorage, Field1, Field2, DataSource, JctTypeDataSource, TempInt1, ParentTempInt, 0)
                If ActionType = 4 And DataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(ScenarioPos, ScenarioName)
            Next ScenarioPos
        End If

        If ActionType <> 3 Then
            'DATA SET #5 - DATA LINE 2 - TRANSLATING DISK ONLY
            Error_Renamed = 31
            Field1 = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
            TempStorage = TempStorage & Field1
            If ActionType = 4 And DataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(Error_Renamed, ScenarioName)
        End If

        If ActionType <> 3 Then
            'Data Set #5 - Data Line 3 - Swing Check Model
            Error_Renamed = 32
            Field1 = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
            TempStorage = TempStorage & Field1
            If ActionType = 4 And DataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(Error_Renamed, ScenarioName)
        End If

        If ActionType <> 3 Then
            '------------------------ DATA SET #6 - DATA LINE 1 --------------------------------
            For ScenarioPos = 33 To 34
                GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
                GetStringData(ParentString, ParentPos, SepType, Field2, ParentTempInt, True)
                CompareDataString(ActionType, TempStorage, Field1, Field2, DataSource, JctTypeDataSource, TempInt1, ParentTempInt, 0)
                If ActionType = 4 And DataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(ScenarioPos, ScenarioName)
            Next ScenarioPos
        End If

        '------------------------ DATA SET #7 - VALVE LOSS COEFFS VS THETA --------------------------------
        For ScenarioPos = 35 To 37
            ' Slots 35 to 37 and 39 to 53 are read for every ActionType.
            GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
            GetStringData(ParentString, ParentPos, SepType, Field2, ParentTempInt, True)
            CompareDataString(ActionType, TempStorage, Field1, Field2, DataSource, JctTypeDataSource, TempInt1, ParentTempInt, 0)
            If ActionType = 4 And DataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(ScenarioPos, ScenarioName)
        Next ScenarioPos
        If ActionType <> 3 Then
            For ScenarioPos = 38 To 38
                GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
                GetStringData(ParentString, ParentPos, SepType, Field2, ParentTempInt, True)
                CompareDataString(ActionType, TempStorage, Field1, Field2, DataSource, JctTypeDataSource, TempInt1, ParentTempInt, 0)
                If ActionType = 4 And DataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(ScenarioPos, ScenarioName)
            Next ScenarioPos
        End If
        'Read the scenario data just for this line, data header line for valve loss vs travel curve
        For ScenarioPos = 39 To 53
            GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
            GetStringData(ParentString, ParentPos, SepType, Field2, ParentTempInt, True)
            CompareDataString(ActionType, TempStorage, Field1, Field2, DataSource, JctTypeDataSource, TempInt1, ParentTempInt, 0)
            If ActionType = 4 And DataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(ScenarioPos, ScenarioName)
        Next ScenarioPos

        ' Slot 54 is a nested raw data set. It is followed by plain fields in slots 55 to 67 and
        ' another raw data set in slot 68.
        Error_Renamed = 54
        'Valve Cv for translating disk data
        Field1 = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
        TempStorage = TempStorage & Field1
        If ActionType = 4 And DataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(Error_Renamed, ScenarioName)

        For ScenarioPos = 55 To 57
            'Cv vs. Cd
            GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
            GetStringData(ParentString, ParentPos, SepType, Field2, ParentTempInt, True)
            CompareDataString(ActionType, TempStorage, Field1, Field2, DataSource, JctTypeDataSource, TempInt1, ParentTempInt, 0)
            If ActionType = 4 And DataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(ScenarioPos, ScenarioName)
        Next ScenarioPos

        For ScenarioPos = 58 To 67
            GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
            GetStringData(ParentString, ParentPos, SepType, Field2, ParentTempInt, True)
            CompareDataString(ActionType, TempStorage, Field1, Field2, DataSource, JctTypeDataSource, TempInt1, ParentTempInt, 0)
            If ActionType = 4 And DataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(ScenarioPos, ScenarioName)
        Next ScenarioPos

        Error_Renamed = 68
        Field1 = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
        TempStorage = TempStorage & Field1
        If ActionType = 4 And DataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(Error_Renamed, ScenarioName)

        For ScenarioPos = 69 To 77
            'JT Data
            GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
            GetStringData(ParentString, ParentPos, SepType, Field2, ParentTempInt, True)
            ' Slot 77 is the counter for the variable data set in slot 78, the same pattern used
            ' at slots 8 and 19.
            If ScenarioPos = 77 Then
                SetCounterFieldInfo(ActionType, 1, CounterLoc, _
                        IPos, ScenarioString, CounterPos, _
                        ParentPos, ParentString, SepType, _
                        Field1, Field2, TempInt1, DataLocCode, 0)
            Else
                DataLocCode = 0
            End If
            CompareDataString(ActionType, TempStorage, Field1, Field2, DataSource, JctTypeDataSource, TempInt1, ParentTempInt, DataLocCode)
            If ActionType = 4 And DataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(ScenarioPos, ScenarioName)
        Next ScenarioPos

        ' Cleared so that the slot 78 call never receives the zero flag left over from slot 22.
        HasBeenRead = False
        Error_Renamed = 1078
        CompareVariableDataString(ActionType, 1, Error_Renamed, 1, TempStorage, _
            CounterLoc, IPos, ScenarioString, CounterPos, ParentPos, ParentString, SepType, JctTypeDataSource, _
            ScenarioName, DataLocCode, HasBeenRead, -999)

        Error_Renamed = 79
        Field1 = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
        TempStorage = TempStorage & Field1
        If ActionType = 4 And DataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(Error_Renamed, ScenarioName)

        '------------------------ DATA SET #11 - INITIALIZE BLOCKAGE CD --------------------------------
        For ScenarioPos = 80 To 80
            'Valve check - reverse flow cd
            GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
            GetStringData(ParentString, ParentPos, SepType, Field2, ParentTempInt, True)
            CompareDataString(ActionType, TempStorage, Field1, Field2, DataSource, JctTypeDataSource, TempInt1, ParentTempInt, 0)
            If ActionType = 4 And DataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(ScenarioPos, ScenarioName)
        Next ScenarioPos

        ' The function result is set only here. Under EXE_Mode, an error skipped earlier still
        ' reaches this point with whatever had been appended.
        BuildJctTypeScenarioData = TempStorage

    End Function

	''' <summary>
	''' Called with a slot number from 1 to 80 and the scenario name when ActionType is 4 and a
	''' slot's value came from the scenario.
	''' </summary>
	Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)

		If EXE_Mode Then On Error Resume Next 

	End Sub

	Private Sub Class_Initialize_Renamed()

        ' The JctTypeVerNum set here is the version BuildJctTypeScenarioData assigns to both data
        ' versions when ScenarioAppNum is negative.
        JctTypeName = COMPDATA.JunctionTypeText(10)
        mvarMaxNumPipes = 2
        mvarNumMDParameters = 0
        JctTypeVerNum = 9
	End Sub
	Public Sub New()
		MyBase.New()
		' The constructor only forwards to Class_Initialize_Renamed, so these defaults are in
		' place before any build or master-default call.
		Class_Initialize_Renamed()
	End Sub
	''' <summary>
	''' Rebuilds mvarMDParameters as the caller's common codes with this type's six valve codes
	''' spliced in after the first NumBefore of them. The array is 1-based, so index 0 is left
	''' unused.
	''' </summary>
	Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
		If EXE_Mode Then On Error Resume Next 

        ' this routine assumes the master defaults have been set for the fixed box junction
        Dim k, i As Integer
        Dim NumValveParams As Integer

        NumValveParams = 6

        ' Example: NumBefore 3 and NumAfter 2 give a count of 11. Indexes 1 to 3 are copied from
        ' CommonArray, 4 to 9 get the valve codes, and 10 and 11 get CommonArray(4) and
        ' CommonArray(5).
        mvarNumMDParameters = NumBefore + NumValveParams + NumAfter
        ReDim mvarMDParameters(mvarNumMDParameters)
        'add the data passed in before
        For k = 1 To NumBefore
            mvarMDParameters(k) = CommonArray(k)
        Next k
        'populate valve data
        mvarMDParameters(NumBefore + 1) = 101 'Valve loss coeff
        ' The valve codes go in this order, with 106 second.
        mvarMDParameters(NumBefore + 2) = 106 'Valve CV vs open position
        mvarMDParameters(NumBefore + 3) = 102 'Open Loss coefficient
        mvarMDParameters(NumBefore + 4) = 103 'Open Area
        mvarMDParameters(NumBefore + 5) = 104 'Closed Leakage Area
        mvarMDParameters(NumBefore + 6) = 105 'Valve Time Constant
        'Add the remaining data

        For k = 1 To NumAfter
            ' i steps over the six valve entries, so CommonArray(NumBefore + k) lands at NumBefore
            ' + 6 + k. CommonArray must therefore reach index NumBefore + NumAfter.
            i = NumBefore + NumValveParams + k
            mvarMDParameters(i) = CommonArray(NumBefore + k)
        Next k
	End Sub

	Public Sub ClearAllJctTypeMDParams()
		If EXE_Mode Then On Error Resume Next 

		mvarNumMDParameters = 0


        ' The count drops to zero, but a two-element array with indexes 0 and 1 is kept rather
        ' than an empty one.
        ReDim mvarMDParameters(1)
	End Sub


	''' <summary>
	''' Index must be 0 or 1. TerminateObject releases the curve object. Otherwise the existing
	''' object is cleared in place to one Y group, with X in the preferred time units and Y with no
	''' units, so it must already exist.
	''' </summary>
	Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False)

        If TerminateObject Then
            mvarTransientData(Index) = Nothing
        Else

            With mvarTransientData(Index)

                .ClearAllXYData()
                .ResetNumYGroups(1)
                .XUnits = ParameterData.PreferredUnits(ParamEnum.TimeSecID)
                .YUnits(1) = "None"
            End With
        End If

        Exit Sub

    End Sub
    Public Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer

        ' Maps older parameter codes: 106 becomes 112, and 108 to 112 become 116 to 120. 107 and
        ' every other code pass through unchanged. The mapping is applied once, so 106 gives 112
        ' and is not mapped again to 120.
        Select Case OldI4Param
            Case 107
                ConvertI4MDParam = 107
            Case 106
                ConvertI4MDParam = 112
            Case 108
                ConvertI4MDParam = 116
            Case 109
                ConvertI4MDParam = 117
            Case 110
                ConvertI4MDParam = 118
            Case 111
                ConvertI4MDParam = 119
            Case 112
                ConvertI4MDParam = 120
            Case Else
                ConvertI4MDParam = OldI4Param

        End Select


    End Function

	Private Sub Class_Terminate_Renamed()
		' Releases the master-default store reference.
		mvarMDStore = Nothing
	End Sub

    ''' <summary>
    ''' An index matching none of the three cases leaves the result as Nothing, the default for a
    ''' String function.
    ''' </summary>
    Public Function GetSpringConstantUnitsValue(ByVal UnitIndex As checkvalveTorqueUnits) As String
        Select Case UnitIndex
            Case checkvalveTorqueUnits.NoUnits
                GetSpringConstantUnitsValue = "None"
            Case checkvalveTorqueUnits.FtLbf
                GetSpringConstantUnitsValue = "lbf-ft/deg"
            Case checkvalveTorqueUnits.NewtonMeters
                GetSpringConstantUnitsValue = "N-m/deg"
        End Select
    End Function


    Public Function GetTorqueUnitsValue(ByVal UnitIndex As checkvalveTorqueUnits) As String
        Select Case UnitIndex
            Case checkvalveTorqueUnits.NoUnits
                GetTorqueUnitsValue = "None"
            Case checkvalveTorqueUnits.FtLbf
                GetTorqueUnitsValue = "lbf-ft"
            Case checkvalveTorqueUnits.NewtonMeters
                GetTorqueUnitsValue = "N-m"
        End Select
    End Function


    Public Sub ClearAllValveCvData(Optional ByRef TerminateObject As Boolean = False)

        ' Only the curve for the current inertia model is cleared or released; the other model's
        ' curve is left as it is. Any other model does nothing. Clearing resets the curve to one Y
        ' group with unitless axes.
        If ValveInertiaModel = checkvalveInertiaType.SwingCheck Then
            If TerminateObject Then
                mvarValveLossVsTheta = Nothing
            Else
                With mvarValveLossVsTheta
                    .ClearAllXYData()
                    .ResetNumYGroups(1)
                    .XUnits = "None"
                    .YUnits(1) = "None"
                End With
            End If
        ElseIf ValveInertiaModel = checkvalveInertiaType.TranslatingDisk Then
            If TerminateObject Then
                mvarValveLossVsTranslation = Nothing
            Else
                With mvarValveLossVsTranslation
                    .ClearAllXYData()
                    .ResetNumYGroups(1)
                    .XUnits = "None"
                    .YUnits(1) = "None"
                End With
            End If
        End If


    End Sub

    ''' <summary>
    ''' Adds one point to Y group 1 of the curve for the current inertia model: rotation for swing
    ''' check, translation for translating disk. With any other model the point is dropped. Under
    ''' EXE_Mode, an error inside AddXYData does not stop the caller.
    ''' </summary>
    Public Sub AddValveCvData(ByRef XValue As Single, ByRef Cv As Single)

        If EXE_Mode Then On Error Resume Next

        Dim Error_Renamed As Integer


        If ValveInertiaModel = checkvalveInertiaType.SwingCheck Then
            With mvarValveLossVsTheta
                Error_Renamed = .AddXYData(XValue, Cv, 1, -2, False)
            End With
        ElseIf ValveInertiaModel = checkvalveInertiaType.TranslatingDisk Then
            With mvarValveLossVsTranslation
                Error_Renamed = .AddXYData(XValue, Cv, 1, -2, False)
            End With
        End If


    End Sub

End Class
