Option Strict Off
Option Explicit On
Imports System.IO

Partial Module ImpulseImport
    ''' <summary>
    ''' Fields are read strictly in the order they were written, and every Get call advances IPos.
    ''' Adding, removing or reordering any read misaligns every field after it, including the
    ''' config, transient and four-quadrant blocks parsed by the data objects.
    ''' </summary>
    Private Sub ParseJctTypeDataPump(ByRef LocalJctObj As CJctCommon, ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer)
        '****************************************************************************************************
        '*  DESCRIPTION:
        '*      This routine parses a junction pump data string and fills all of the structures and collections
        '*      required to create the model.  Data parameters are read in the same order that they were
        '*      written in the BuildJctTypeData function.
        '*
        '*  LIMITATIONS:
        '*      This routine assumes that data strings were constructed using the auxiliary routines in this module.
        '*      Data is parsed in the same order that it was written and all messages are interpreted the same
        '*      as written as well.
        '*
        '*  CALLING ROUTINES:
        '*      This routine is called by ParseJctTypeData in this module.
        '*
        '*  EXTERNAL EVENTS CALLED:
        '*      None
        '*
        '****************************************************************************************************
        If EXE_Mode Then
            ' In EXE_Mode a failing statement is skipped and parsing continues. A failed read can
            ' leave the temporaries holding the previous field's value.
            On Error Resume Next
        End If
        Dim i As Integer
        Dim TempBooleanVal As Boolean
        Dim TempIntegerVal As Integer
        Dim TempSingleVal As Single
        Dim TempStringVal As String
        Dim JctDataObj As CJctPump
        JctDataObj = LocalJctObj.JPump
        ' The load flag is set before any property is assigned and is cleared at the end through
        ' LocalJctObj.JPump. Every assignment belongs between those two calls.
        JctDataObj.SetLoadFlagForObj(-1)

        '**Pump Type
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.PumpType = TempIntegerVal
        '**Rated Conditions
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        ' This integer is read only to move IPos past it, and the next integer read overwrites it.
        ' Removing the read would shift every later field by one.
        GetSingleData(DataString, IPos, SepType, TempSingleVal, ErrFlag)
        JctDataObj.DesignFlowHead = TempSingleVal
        GetStringData(DataString, IPos, SepType, TempStringVal, ErrFlag, True)
        JctDataObj.DesignFlowHeadUnits = TempStringVal

        '**Read in the config information here
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.PressureType = TempIntegerVal
        GetStringData(DataString, IPos, SepType, TempStringVal, ErrFlag, True)
        JctDataObj.PressureUnits = TempStringVal

        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.FlowType = TempIntegerVal
        GetStringData(DataString, IPos, SepType, TempStringVal, ErrFlag, True)
        JctDataObj.FlowUnits = TempStringVal

        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.PowerType = TempIntegerVal
        GetStringData(DataString, IPos, SepType, TempStringVal, ErrFlag, True)
        JctDataObj.PowerUnits = TempStringVal
        ' Configs are cleared before the count is read, so they are rebuilt rather than appended
        ' to. CurrentConfig is assigned before any config exists.
        JctDataObj.ClearConfigs()
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.CurrentConfig = TempIntegerVal
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        For i = 1 To TempIntegerVal
            JctDataObj.AddPumpConfig()
            ' PumpConfig is indexed from 1, so AddPumpConfig must come before ParseData for index
            ' i. A count of zero or less adds no configs, and each config advances IPos past its
            ' own fields.
            JctDataObj.PumpConfig(i).ParseData(DataString, IPos, SepType, DataStringVersion, ErrFlag)
        Next

        'Pump History
        GetSingleData(DataString, IPos, SepType, TempSingleVal, ErrFlag)
        JctDataObj.Speed = TempSingleVal
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.PumpState = TempIntegerVal
        ' Read and discarded to keep IPos aligned with the stored field order.
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag) 'not saved

        'Continuing Control Devices
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.ControlType = TempIntegerVal
        GetSingleData(DataString, IPos, SepType, TempSingleVal, ErrFlag)
        JctDataObj.ControlValue = TempSingleVal
        GetStringData(DataString, IPos, SepType, TempStringVal, ErrFlag, True)
        JctDataObj.ControlUnits = TempStringVal
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.ControlIfExceeded = TempIntegerVal
        ' A stored -1 is taken as 1; all other values are kept as read.
        If JctDataObj.ControlIfExceeded = -1 Then JctDataObj.ControlIfExceeded = 1

        'Viscosity Correction
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.ViscosityCorrection = TempIntegerVal

        'Variable = 1, Fixed = 0  (default is 1)
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.MaxEfficiencyType = TempIntegerVal
        GetSingleData(DataString, IPos, SepType, TempSingleVal, ErrFlag)
        JctDataObj.MaxEfficiencyFlow = TempSingleVal
        GetStringData(DataString, IPos, SepType, TempStringVal, ErrFlag, True)
        JctDataObj.MaxEfficiencyFlowUnits = TempStringVal

        GetSingleData(DataString, IPos, SepType, TempSingleVal, ErrFlag)
        JctDataObj.NPSHRefElevation = TempSingleVal

        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.ControlPressureStagnation = TempIntegerVal

        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.SubmergedPump = TempIntegerVal
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.SubmergedPumpPressureType = TempIntegerVal
        GetSingleData(DataString, IPos, SepType, TempSingleVal, ErrFlag)
        JctDataObj.SubmergedPumpPressure = TempSingleVal
        GetStringData(DataString, IPos, SepType, TempStringVal, ErrFlag, True)
        JctDataObj.SubmergedPumpPressureUnits = TempStringVal

        'Transient Options
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.PctDependentValues = TempIntegerVal
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.TransientSpecialCondition = TempIntegerVal

        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        ' Any nonzero stored integer counts as True.
        JctDataObj.RepeatTransient(0) = (TempIntegerVal <> 0)
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.RepeatTransient(1) = (TempIntegerVal <> 0)

        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.AbsoluteTime = TempIntegerVal
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.Periodic = TempIntegerVal
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.ChoppedSine = TempIntegerVal

        GetSingleData(DataString, IPos, SepType, TempSingleVal, ErrFlag)
        JctDataObj.Frequency = TempSingleVal
        GetSingleData(DataString, IPos, SepType, TempSingleVal, ErrFlag)
        JctDataObj.Amplitude = TempSingleVal
        GetStringData(DataString, IPos, SepType, TempStringVal, ErrFlag, True)
        JctDataObj.AmplitudeUnits = TempStringVal

        ' There are two event slots, 0 and 1, each with eight fields in this fixed order.
        For i = 0 To 1
            GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)

            'QuickFix

            Select Case TempIntegerVal
                ' Stored event parameter codes 20 and 21 are read as 26 and 27; every other code
                ' passes through unchanged. Both event slots get this mapping.
                Case 20
                    TempIntegerVal = 26
                Case 21
                    TempIntegerVal = 27
            End Select

            JctDataObj.EventParameter(i) = TempIntegerVal
            GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
            JctDataObj.EventOperator(i) = TempIntegerVal
            GetSingleData(DataString, IPos, SepType, TempSingleVal, ErrFlag)
            JctDataObj.EventValue(i) = TempSingleVal
            GetStringData(DataString, IPos, SepType, TempStringVal, ErrFlag, True)
            JctDataObj.EventValueUnits(i) = TempStringVal
            GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
            JctDataObj.EventFirstLocation(i) = TempIntegerVal
            GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
            JctDataObj.EventFirstObject(i) = TempIntegerVal
            GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
            JctDataObj.EventSecondLocation(i) = TempIntegerVal
            GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
            JctDataObj.EventSecondObject(i) = TempIntegerVal
        Next i

        ' Each transient data set is cleared before being parsed into, set 0 before set 1. Both
        ' are always read, even when TransientModel later discards them.
        JctDataObj.ClearAllTransientData(0, False)
        JctDataObj.TransientData(0).ParseDataSetData(DataString, IPos, True)
        JctDataObj.ClearAllTransientData(1, False)
        JctDataObj.TransientData(1).ParseDataSetData(DataString, IPos, True)

        'Constraints
        GetBooleanData(DataString, IPos, SepType, TempBooleanVal, ErrFlag)
        JctDataObj.IntegralCheckValve = TempBooleanVal
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.TransientModel = TempIntegerVal
        GetSingleData(DataString, IPos, SepType, TempSingleVal, ErrFlag)
        JctDataObj.Inertia = TempSingleVal
        GetStringData(DataString, IPos, SepType, TempStringVal, ErrFlag, True)
        JctDataObj.InertiaUnits = TempStringVal
        GetSingleData(DataString, IPos, SepType, TempSingleVal, ErrFlag)
        JctDataObj.RatedSpeed = TempSingleVal

        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.NumPumps = TempIntegerVal
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.FourQuadSource = TempIntegerVal
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.NumAngleIncr = TempIntegerVal
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.FourQuadDataAngleType = TempIntegerVal
        ' The XY data is cleared and two Y groups are set before parsing, so the parser fills a
        ' fresh layout.
        JctDataObj.FourQuadData.ClearAllXYData()

        'Create 2 x data groups for every 1 y data group.
        JctDataObj.FourQuadData.ResetNumYGroups(2)

        JctDataObj.FourQuadData.ParseDataSetData(DataString, IPos, True)
        If JctDataObj.FourQuadSource > 0 Then
            'have to do this to reload the data.
            TempIntegerVal = JctDataObj.FourQuadSource
            ' The intermediate -1 makes the final assignment a change of value even though the
            ' code is the same. This runs only for a source above zero, after the four-quadrant
            ' data set has been parsed.
            JctDataObj.FourQuadSource = -1
            JctDataObj.FourQuadSource = TempIntegerVal
        End If

        'Check Valve Constraints
        GetSingleData(DataString, IPos, SepType, TempSingleVal, ErrFlag)
        JctDataObj.CloseVelocity = TempSingleVal
        GetStringData(DataString, IPos, SepType, TempStringVal, ErrFlag, True)
        JctDataObj.CloseVelocityUnits = TempStringVal
        GetBooleanData(DataString, IPos, SepType, TempBooleanVal, ErrFlag)
        JctDataObj.BackwardsRotationAllowed = TempBooleanVal

        ' Defaults are chosen by the global pressure type: units index 0 for type 0 and 11 for
        ' type 1. Other types leave value and units as they were. The stored type, value and units
        ' read next replace all three.
        JctDataObj.DeltaPressureType = ParameterData.PressureType
        If JctDataObj.DeltaPressureType = 0 Then
            JctDataObj.DeltaPressure = 0
            JctDataObj.DeltaPressureUnits = ParameterData.PreferredUnits(0)
        ElseIf JctDataObj.DeltaPressureType = 1 Then
            JctDataObj.DeltaPressure = 0
            JctDataObj.DeltaPressureUnits = ParameterData.PreferredUnits(11)
        End If

        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.DeltaPressureType = TempIntegerVal
        GetSingleData(DataString, IPos, SepType, TempSingleVal, ErrFlag)
        JctDataObj.DeltaPressure = TempSingleVal
        GetStringData(DataString, IPos, SepType, TempStringVal, ErrFlag, True)
        JctDataObj.DeltaPressureUnits = TempStringVal

        ' Normalization runs after all reads, so the stream has already been consumed. Model 0
        ' drops the special condition and both transient data sets that were just parsed.
        If JctDataObj.TransientModel = 0 Then
            JctDataObj.TransientSpecialCondition = 0
            JctDataObj.ClearAllTransientData(0, False)
            JctDataObj.ClearAllTransientData(1, False)
        End If

        ' All reset variables.  Note:  if model resets, inertia is not used
        If JctDataObj.TransientModel <= 1 Then
            JctDataObj.InertiaUnits = ("None")
            JctDataObj.RatedSpeed = -1
            JctDataObj.FourQuadSource = 0
            JctDataObj.NumAngleIncr = 0
        End If

        ' Percent-dependent values are zeroed only when pump type, control type and transient
        ' model are 0, 0 and 1 together.
        If (JctDataObj.PumpType = 0) And (JctDataObj.ControlType = 0) And (JctDataObj.TransientModel = 1) Then
            JctDataObj.PctDependentValues = 0
        End If

        ' For models 2 and 3 without absolute time, the pump switches to absolute time. Event slot
        ' 0 is set to parameter 0, operator 1 and the transient start time in its time units, and
        ' slot 1 is left as read.
        Select Case JctDataObj.TransientModel
            Case 2, 3
                If JctDataObj.AbsoluteTime = 0 Then
                    JctDataObj.AbsoluteTime = 1
                    JctDataObj.EventParameter(0) = 0
                    JctDataObj.EventOperator(0) = 1
                    JctDataObj.EventValue(0) = TransientControl.StartTime
                    JctDataObj.EventValueUnits(0) = TransientControl.TimeUnits
                End If
        End Select


        JctDataObj.FourQuadRatedConditions = False
        ' The best efficiency point is updated after all configs and CurrentConfig are loaded,
        ' with four-quadrant rated conditions turned off first.
        JctDataObj.UpdateBEP(JctDataObj.CurrentConfig, 0, -1, 0)
        JctDataObj = Nothing

        ' The flag is cleared through LocalJctObj because the local reference has just been
        ' released.
        LocalJctObj.JPump.SetLoadFlagForObj(0)

    End Sub

    ''' <summary>
    ''' Walks the scenario and parent strings in step, advancing IPos and ParentPos together, and
    ''' builds the difference string for a relief valve. The field count and order must match the
    ''' stored layout: 9 leading fields, one variable block, 12 control fields, then two raw blocks.
    ''' </summary>
    Private Function BuildJctTypeScenarioDataReliefValve(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String

        '****************************************************************************************************
        '*  DESCRIPTION:
        '*      This routine builds a data string to track differences between a parent and scenario junction data
        '*      for a relief valve type junction.  The data is returned as
        '*      a string with the proper codes and width designations for those items that are different.
        '*
        '*      The first parameter dictates what type of action is to be performed on the specified data.
        '*      When ActionType is cCompareData, the two data sources are compared with differences found.
        '*      Differences are added to the end of the LocalDataString and the pointers IPosScenario and IPosParent
        '*      are incremented.
        '*
        '*      When ActionType is cParseData, two temporary strings are built to hold values required
        '*      to update specific variables.  The proper scenario variable is then updated with the current
        '*      value from the temporary scenario string.
        '*
        '*  LIMITATIONS:
        '*      This routine assumes that data strings were constructed using the extended width data tokens
        '*      and that the strings are null terminated.
        '*
        '*  CALLING ROUTINES:
        '*      This routine is called by BuildScenarioDataJctCurve in this module.
        '*
        '*  EXTERNAL EVENTS CALLED:
        '*      None
        '*
        '*  GLOBAL DATA:
        '*      None
        '*
        '****************************************************************************************************

        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim LocalDataString As String = ""
        Dim DiffState As Integer
        Dim VariableDataSource As datasourceEnum
        'Junction Object Index
        Dim i As Integer
        Dim ParentObjectWidth As Integer
        Dim ScenarioObjectWidth As Integer
        Dim ParentNumObjects As Integer
        Dim ScenarioNumObjects As Integer
        'Parent Value
        Dim strParentVal As String
        'Scenario Value
        Dim strScenarioVal As String

        'Process all of the data for the relief valve
        For i = 1 To 9
            'Get the parent and scenario values
            GetStringData(ScenarioString, IPos, SepType, strScenarioVal, ScenarioObjectWidth, True)
            ' The width read for each value is passed on to CompareDataString with it.
            GetStringData(ParentString, ParentPos, SepType, strParentVal, ParentObjectWidth, True)

            'Counter
            If i = 9 Then
                ' Field 9 is the object counter. This call sets the scenario and parent object
                ' counts and the DiffState used for this field, and the variable block after the
                ' loop needs those counts. Fields 1 to 8 compare with DiffState 0.
                SetCounterFieldInfo(ActionType, 1, ScenarioNumObjects, IPos, ScenarioString, ParentNumObjects, ParentPos, ParentString, SepType, strScenarioVal, strParentVal, ScenarioObjectWidth, DiffState, 0)
            Else
                DiffState = 0
            End If

            CompareDataString(ActionType, LocalDataString, strScenarioVal, strParentVal, VariableDataSource, JctTypeDataSource, ScenarioObjectWidth, ParentObjectWidth, DiffState)
        Next i

        ' i serves as the field code for the variable block. The loop below reassigns i, so any
        ' value the call leaves in it is discarded.
        i = 2110
        CompareVariableDataString(ActionType, 1, i, 1, LocalDataString, ScenarioNumObjects, IPos, ScenarioString, ParentNumObjects, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, DiffState, False, -999)

        'Process the control data
        For i = 11 To 22
            'Get the parent and scenario values
            GetStringData(ScenarioString, IPos, SepType, strScenarioVal, ScenarioObjectWidth, True)
            GetStringData(ParentString, ParentPos, SepType, strParentVal, ParentObjectWidth, True)

            CompareDataString(ActionType, LocalDataString, strScenarioVal, strParentVal, VariableDataSource, JctTypeDataSource, ScenarioObjectWidth, ParentObjectWidth, 0)
        Next i

        'Load the token for the junction name, then the editing status, then the reserved byte
        i = 23
        ' i is not passed to this call; it only keeps the field numbering. The name block must
        ' come before the type-specific block.
        strScenarioVal = ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, VariableDataSource, JctTypeDataSource, ScenarioName)
        LocalDataString = LocalDataString & strScenarioVal

        'Load the token for the junction type specific data then the editing status, then the reserved byte
        i = 24
        strScenarioVal = ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, VariableDataSource, JctTypeDataSource, ScenarioName)
        LocalDataString = LocalDataString & strScenarioVal

        BuildJctTypeScenarioDataReliefValve = LocalDataString
    End Function

    ''' <summary>
    ''' Reverses the relief valve writer field by field, so the read order must stay identical to
    ''' it. In EXE_Mode errors are skipped and parsing continues.
    ''' </summary>
    Private Sub ParseJctTypeDataReliefValve(ByRef LocalJctObj As CJctCommon, ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer)
        '****************************************************************************************************
        '*  PURPOSE:
        '*      This routine is passed a valid data string and it's position and fills the appropriate data
        '* objects with the correct information.
        '*               This data will be for a relief valve and is stored in either a project or custom object/file data.
        '*  LIMITATION
        '*     Note that the handling of all the error messages to obtain which values are correct, such as units,
        '*     was done in the BuildJctTypeData function and this routine is only the reverse of that function.
        '*  CALLING ROUTINES:
        '*      This routine is called by ParseJctTypeData
        '*
        '*  EXTERNAL EVENTS CALLED:
        '*      None
        '*
        '*  GLOBAL DATA:
        '*      None
        '*
        '****************************************************************************************************
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim i As Integer
        Dim TempIntegerVal As Integer
        Dim TempStringVal As String
        Dim TempSingleVal As Single
        Dim JctDataObj As CJctReliefValve
        JctDataObj = LocalJctObj.JReliefValve
        JctDataObj.SetLoadFlagForObj(-1)

        'Valve Type
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.ValveType = TempIntegerVal
        'LossType
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.LossType = TempIntegerVal
        ' A stored loss type of 3 is read as 5; other loss types are kept.
        If JctDataObj.LossType = 3 Then
            JctDataObj.LossType = 5
        End If
        'PressureType
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.PressureType = TempIntegerVal
        'PressureUnits
        GetStringData(DataString, IPos, SepType, TempStringVal, ErrFlag, True)
        JctDataObj.PressureUnits = TempStringVal
        'FlowType
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.FlowType = TempIntegerVal
        'FlowUnits
        GetStringData(DataString, IPos, SepType, TempStringVal, ErrFlag, True)
        JctDataObj.FlowUnits = TempStringVal
        'Max Graph Value X
        GetSingleData(DataString, IPos, SepType, TempSingleVal, ErrFlag)
        JctDataObj.MaxGraphX = TempSingleVal
        'Type of Fit
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.CurveFitType = TempIntegerVal
        'Num Curve Fit Constants
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.NumCurveFitConsts = TempIntegerVal
        'Curve Fit Constants
        For i = 0 To JctDataObj.NumCurveFitConsts - 1
            GetSingleData(DataString, IPos, SepType, TempSingleVal, ErrFlag)
            JctDataObj.CurveFitConstant(i) = TempSingleVal
        Next i
        'Open/Closed
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.ValveState = TempIntegerVal
        'Crack Pressure Type
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.CrackPressureType = TempIntegerVal
        'Crack Pressure Value
        GetSingleData(DataString, IPos, SepType, TempSingleVal, ErrFlag)
        JctDataObj.CrackPressure = TempSingleVal
        GetStringData(DataString, IPos, SepType, TempStringVal, ErrFlag, True)
        JctDataObj.CrackPressureUnits = TempStringVal
        'Back Pressure Value
        GetSingleData(DataString, IPos, SepType, TempSingleVal, ErrFlag)
        JctDataObj.BackPressure = TempSingleVal
        GetStringData(DataString, IPos, SepType, TempStringVal, ErrFlag, True)
        JctDataObj.BackPressureUnits = TempStringVal
        'Actual Loss Value
        GetSingleData(DataString, IPos, SepType, TempSingleVal, ErrFlag)
        JctDataObj.LossValueUser = TempSingleVal
        'Base Area
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.BaseAreaType = TempIntegerVal
        GetSingleData(DataString, IPos, SepType, TempSingleVal, ErrFlag)
        JctDataObj.BaseAreaValue = TempSingleVal
        GetStringData(DataString, IPos, SepType, TempStringVal, ErrFlag, True)
        JctDataObj.BaseAreaUnits = TempStringVal


        'Transient Options
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.PctDependentValues = TempIntegerVal
        GetIntegerData(DataString, IPos, SepType, TempIntegerVal, ErrFlag)
        JctDataObj.TransientSpecialCondition = TempIntegerVal

        'version 10a data
        JctDataObj.ClearAllTransientData(0, False)
        ' The transient data sets are the last fields of this record, parsed after clearing, set 0
        ' then set 1.
        JctDataObj.TransientData(0).ParseDataSetData(DataString, IPos, True)
        JctDataObj.ClearAllTransientData(1, False)
        JctDataObj.TransientData(1).ParseDataSetData(DataString, IPos, True)

        JctDataObj = Nothing
        ' The load flag is reset through LocalJctObj after the local reference is released,
        ' pairing with the -1 set at the start.
        LocalJctObj.JReliefValve.SetLoadFlagForObj(0)

    End Sub

    ''' <summary>
    ''' Same stepwise comparison as the relief valve, for a reservoir. The layout is a leading
    ''' variable block (skipped for ActionType 3), 32 fixed fields numbered 2 to 33, then the name
    ''' and type-specific raw blocks.
    ''' </summary>
    Private Function BuildJctTypeScenarioDataReservoir(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String
        '****************************************************************************************************
        '*  DESCRIPTION:
        '*      This routine builds a data string to track differences between a parent and scenario junction data
        '*      for a reservoir type junction.  The data is returned as
        '*      a string with the proper codes and width designations for those items that are different.
        '*
        '*      The first parameter dictates what type of action is to be performed on the specified data.
        '*      When ActionType is cCompareData, the two data sources are compared with differences found.
        '*      Differences are added to the end of the LocalDataString and the pointers IPosScenario and IPosParent
        '*      are incremented.
        '*
        '*      When ActionType is cParseData, two temporary strings are built to hold values required
        '*      to update specific variables.  The proper scenario variable is then updated with the current
        '*      value from the temporary scenario string.
        '*
        '*  LIMITATIONS:
        '*      This routine assumes that data strings were constructed using the extended width data tokens
        '*      and that the strings are null terminated.
        '*
        '*  CALLING ROUTINES:
        '*      This routine is called by BuildScenarioDataJctCurve in this module.
        '*
        '*  EXTERNAL EVENTS CALLED:
        '*      None
        '*
        '*  GLOBAL DATA:
        '*      None
        '*
        '****************************************************************************************************

        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim LocalDataString As String = ""
        Dim VariableDataSource As datasourceEnum
        'Junction Object Index
        Dim i As Integer
        Dim ParentObjectWidth As Integer
        Dim ScenarioObjectWidth As Integer
        Dim ScenarioNumObjects As Integer
        'Parent Value
        Dim strParentVal As String
        'Scenario Value
        Dim strScenarioVal As String

        ' ActionType 3 skips the leading variable block entirely, so neither position is advanced
        ' past it. i is the field code there and is reassigned by the loop below.
        If ActionType <> 3 Then
            i = 201
            ' A negative scenario count whose magnitude equals the parent count is taken as the
            ' parent count. For example, -4 with a parent of 4 gives 4, while -3 with a parent of
            ' 4 passes -3 on unchanged.
            If NumScenarioPipes < 0 And Math.Abs(NumScenarioPipes) = NumParentPipes Then
                ScenarioNumObjects = NumParentPipes
            Else
                ScenarioNumObjects = NumScenarioPipes
            End If
            CompareVariableDataString(ActionType, 1, i, 5, LocalDataString, ScenarioNumObjects, IPos, ScenarioString, NumParentPipes, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, 0, False, -999)
        End If

        'Process all of the data for the reservoir
        For i = 2 To 33
            'Get the parent and scenario values
            GetStringData(ScenarioString, IPos, SepType, strScenarioVal, ScenarioObjectWidth, True)
            GetStringData(ParentString, ParentPos, SepType, strParentVal, ParentObjectWidth, True)

            CompareDataString(ActionType, LocalDataString, strScenarioVal, strParentVal, VariableDataSource, JctTypeDataSource, ScenarioObjectWidth, ParentObjectWidth, 0)
        Next i

        'Load the token for the junction name, then the editing status, then the reserved byte
        i = 34
        ' i is not passed to this call; it only records the field number. The name block must
        ' precede the type-specific block to match the stored order.
        strScenarioVal = ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, VariableDataSource, JctTypeDataSource, ScenarioName)
        LocalDataString = LocalDataString & strScenarioVal

        'Load the token for the junction type specific data then the editing status, then the reserved byte
        i = 35
        strScenarioVal = ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, VariableDataSource, JctTypeDataSource, ScenarioName)
        LocalDataString = LocalDataString & strScenarioVal

        BuildJctTypeScenarioDataReservoir = LocalDataString
    End Function

End Module
