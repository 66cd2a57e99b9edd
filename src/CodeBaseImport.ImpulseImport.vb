Option Strict Off
Option Explicit On


Imports VB = Microsoft.VisualBasic
Imports System.Collections.Generic

Partial Module ImpulseImport

#Region "Read Data Files - Data String Building"

#Region "Boundary Condition Scenario Data"

    '---------------------------------------------------------------------------------------
    ' Procedure : BuildJctTypeScenarioDataControlValve
    ' Date      : 8/9/2017
    ' Purpose   : Build the scenario data string for a control valve junction type data
    '---------------------------------------------------------------------------------------
    '
    Private Function BuildJctTypeScenarioDataControlValve( _
                          ByRef ActionType As Integer, _
                          ByRef IPos As Integer, _
                          ByRef ScenarioString As String, _
                          ByRef NumScenarioPipes As Integer, _
                          ByRef ParentPos As Integer, _
                          ByRef ParentString As String, _
                          ByRef NumParentPipes As Integer, _
                          ByRef SepType As Integer, _
                          ByRef JctTypeDataSource As datasourceEnum, _
                          Optional ByRef ScenarioName As String = "", _
                          Optional ByRef ScenarioAppNum As Integer = -1, _
                          Optional ByRef ScenarioDataVer As Integer = 0, _
                          Optional ByRef ParentAppNum As Integer = 0, _
                          Optional ByRef ParentDataVer As Integer = 0) As String

        ' This function builds a string for the scenario (or list of scenarios separated by the appropriate separator
        ' characters) derived from a string that is taken right out of the ImpulseParent data file.  It may contain
        ' only one value, in which case, that value is used as the data for all scenarios.  If it contains more than
        ' one value, then one value is extracted for each of the scenarios, starting with the first.  If there are
        ' more values than scenarios, then the extra values for the parent model are ignored.  If there are fewer values
        ' than scenarios, then the last value in the list is repeated for all the remaining scenarios
        '
        ' NOTE: This function assumes that the ScenarioString and the ParentString are already set so that the pointers IPos
        ' and ParentPos point to the first character of the list of values expected for the scenario

        ' If you add or remove parameters from the function argument list above, you need to add or remove the corresponding
        ' data items in the code below
        ' NOTE: Otherwise, the function will operate incorrectly and data may be read from the data files out of order

        If (GlobalMod.EXE_Mode) Then
            ' In EXE mode any failing step is skipped and execution goes on with the next one.
            ' Outside EXE mode an error propagates to the caller.
            On Error Resume Next
        End If

        ' Dimensions
        Dim i As Integer
        Dim DataString As String = ""   ' Used here to put together the return string for all the scenarios
        Dim TempString As String        ' Used here to hold a substring that has been extracted from the data string
        Dim TempStringP As String       ' Parent data string to be used for comparisons with scenario data
        Dim ParentCount As Integer      ' Data string count for the parent, used for parent and scenario
        Dim ScenarioCount As Integer    ' Count for the current scenario data string
        Dim ScenDataSource As datasourceEnum  ' Data source passed to the compare and scenario build functions

        '
        ' If you add or remove parameters from the function argument list above, you need to add or remove the corresponding
        ' data items in the code below
        ' NOTE: Otherwise, the function will operate incorrectly and data may be read from the data files out of order
        '
        ' Build the data string for the scenarios
        ' Start with the scenario flag
        i = 1
        Do

            ' Items 1 through 9 are single values. The Do loop runs for i = 1 to 9 and stops when
            ' i reaches 10. Each pass reads one item from the scenario string and one from the
            ' parent string, so IPos and ParentPos move in step and always point at the same item.
            GetStringData(ScenarioString, IPos, SepType, TempString, ScenarioCount, True)
            GetStringData(ParentString, ParentPos, SepType, TempStringP, ParentCount, True)
            ' The compare appends the result for this item onto DataString. The order of these
            ' calls therefore fixes the item order in the returned text.
            CommonStrings.CompareDataString(ActionType, DataString, TempString, TempStringP, ScenDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)
            i = i + 1
        Loop Until i = 10

        ' Build the strings for the scenarios for the flags for all the control locations
        ' This assumes that the control data lines in step 2 have already been updated
        i = 10
        ' Item 10 is the open percent curve data set, read as a whole by BuildRawDataScenarioData.
        ' The record layout is 9 values, 1 data set, 21 values, 3 data sets and 13 values, which
        ' is 47 items. It must match the read order in ParseJctTypeDataControlValve item for item.
        TempString = ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ScenDataSource, JctTypeDataSource, ScenarioName)
        DataString = DataString & TempString

        ' Build Water Level Control Data
        For i = 11 To 31
            ' Items 11 to 31 are 21 single values. They are the 2 percent-dependent values, the 3
            ' transient settings, and 2 events of 8 fields each (5 + 16 = 21).
            GetStringData(ScenarioString, IPos, SepType, TempString, ScenarioCount, True)
            GetStringData(ParentString, ParentPos, SepType, TempStringP, ParentCount, True)
            CommonStrings.CompareDataString(ActionType, DataString, TempString, TempStringP, ScenDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)
        Next i

        ' Build the strings for the scenarios for the water level control flags and values
        ' Note that, like the control location values, there is actually twice as much data in the file for these pairs of values
        ' This assumes that the water level control data lines in step 2 have already been updated
        i = 32
        ' Items 32, 33 and 34 are the three transient data sets, in the same order as
        ' TransientData(0), (1) and (2) in the parse routine.
        TempString = ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ScenDataSource, JctTypeDataSource, ScenarioName)
        DataString = DataString & TempString

        i = 33
        TempString = ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ScenDataSource, JctTypeDataSource, ScenarioName)
        DataString = DataString & TempString

        i = 34
        TempString = ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ScenDataSource, JctTypeDataSource, ScenarioName)
        DataString = DataString & TempString

        ' Build Repeat Transient Data
        For i = 35 To 47
            ' Items 35 to 47 are the last 13 single values. They run from the input data source
            ' through the override settings, ending with OverrideAtSteady.
            GetStringData(ScenarioString, IPos, SepType, TempString, ScenarioCount, True)
            GetStringData(ParentString, ParentPos, SepType, TempStringP, ParentCount, True)
            CommonStrings.CompareDataString(ActionType, DataString, TempString, TempStringP, ScenDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)
        Next i

        ' The returned text is the items appended in file order, 1 through 47.
        Return DataString

    End Function

#End Region

#End Region

#Region "reading pipe data from file"

#Region "junction Type Data"
    '=======================================================================================
    ' junction Type data
    '=======================================================================================

    '---------------------------------------------------------------------------------------
    ' Procedure : ParseJctTypeDataControlValve
    ' Date      : 8/9/2017
    ' Purpose   : parses the data for a control valve junction
    '---------------------------------------------------------------------------------------
    '
    Private Sub ParseJctTypeDataControlValve(ByRef LocalJctObj As CJctCommon, _
                          ByRef DataString As String, _
                          ByRef IPos As Integer, _
                          ByRef SepType As Integer, _
                          ByRef CustomJctDataOnly As Boolean, _
                          ByRef DataStringVersion As Integer, _
                          ByRef ErrFlag As Integer)

        ' In EXE mode a failed read is skipped and the field keeps whatever TempInteger,
        ' TempOneValue or TempString held from the previous read.
        If (GlobalMod.EXE_Mode) Then
            On Error Resume Next
        End If

        ' Dimensions

        ' Local Junction object for control valve
        Dim ValveObj As CJctControlValve = LocalJctObj.JControlValve

        Dim i As Integer
        Dim TempRawData As CRawDataSet
        Dim CLogic As Boolean
        Dim TempInteger As Integer
        Dim TempOneValue As Single
        Dim TempString As String

        '
        ' If you add or remove parameters from the function argument list above, you need to add or remove the corresponding
        ' data items in the code below
        ' NOTE: Otherwise, the function will operate incorrectly and data may be read from the data files out of order
        '

        ' Control valve type and control data
        GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)  ' ControlValveTypeArray
        ' ErrFlag is passed to every read and never checked in this routine. Reading goes on after
        ' a failed item, and the caller has to inspect ErrFlag.
        ValveObj.ValveType = TempInteger
        GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)  ' CVControlTypeArray
        ' The fields are read in file order. Each Get call advances IPos past one item, so every
        ' assignment depends on the reads above it.
        ValveObj.ControlType = TempInteger
        GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)  ' CVStagnationArray as integer
        ValveObj.Stagnation = TempInteger
        GetSingleData(DataString, IPos, SepType, TempOneValue, ErrFlag)  ' CVControlValue
        ValveObj.ControlValue = TempOneValue
        GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)    ' CVControlUnits
        ValveObj.ControlUnits = TempString

        GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)  ' CVClosedArray
        ValveObj.ClosedType = TempInteger
        GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)  ' CVValveStateArray
        ValveObj.ValveState = TempInteger
        GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)  ' CVLossType
        ValveObj.LossType = TempInteger
        GetSingleData(DataString, IPos, SepType, TempOneValue, ErrFlag)  ' CVFullOpenLossValue
        ValveObj.FullOpenLoss = TempOneValue

        ' Control valve open percent curve data
        ValveObj.ClearAllOpenPctData(False)
        ' The open percent curve is item 10 of the record. It is cleared and then parsed as a data
        ' set, not as one value.
        ValveObj.OpenPctInfo.ParseDataSetData(DataString, IPos, True)    ' CVOpenPctLossArray

        GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)  ' CVPctDependentValuesFailure
        ValveObj.PctDependentValuesFailure = TempInteger
        GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)  ' CVPctDependentValuesArray
        ValveObj.PctDependentValues = TempInteger

        ' Load the Control Valve transient information and transient specific open percent curves
        GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)  ' CVTransientSpecialCondition
        ValveObj.TransientSpecialCondition = TempInteger
        GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)  ' CVRepeatTransient
        ' Any nonzero integer counts as True. Only the first RepeatTransient entry is set from the
        ' file.
        ValveObj.RepeatTransient(0) = (TempInteger <> 0)
        GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)  ' CVAbsoluteTime
        ValveObj.AbsoluteTime = TempInteger

        ' If the type is outlet pressure changed automatically with time, then change the parameter to match the current case data conventions
        For i = 0 To 1
            ' Two events are read, each with 8 fields in a fixed order: parameter, operator,
            ' value, units, first location, first object, second location and second object.
            ' Reordering these reads shifts every later item in the record.
            GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)  ' CVEventParameterArray
            ' Change the type for cases that are outlet pressure changed automatically with time
            If (TempInteger = 20) Then
                TempInteger = CModelLibrary.DataSelectEnum.cvOutPres
            ElseIf (TempInteger = 21) Then
                TempInteger = CModelLibrary.DataSelectEnum.cvOutPresRatio
            End If
            ValveObj.EventParameter(i) = TempInteger

            GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)  ' CVEventOperator
            ValveObj.EventOperator(i) = TempInteger
            ' EventValue and EventValueUnits are stored separately. The units string is kept as
            ' read and is not converted here.
            GetSingleData(DataString, IPos, SepType, TempOneValue, ErrFlag)  ' CVEventValue
            ValveObj.EventValue(i) = TempOneValue
            GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)    ' CVEventValueUnits  
            ValveObj.EventValueUnits(i) = TempString
            GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)  ' CVEventFirstLocation
            ValveObj.EventFirstLocation(i) = TempInteger
            GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)  ' CVEventFirstObject
            ValveObj.EventFirstObject(i) = TempInteger
            GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)  ' CVEventSecondLocation
            ValveObj.EventSecondLocation(i) = TempInteger
            GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)  ' CVEventSecondObject
            ValveObj.EventSecondObject(i) = TempInteger
        Next i

        ' Transient data
        ValveObj.ClearAllTransientData(0, False)
        ' The three transient data sets are cleared and parsed in index order 0, 1, 2. This
        ' matches items 32 to 34 of the scenario record.
        ValveObj.TransientData(0).ParseDataSetData(DataString, IPos, True)
        ValveObj.ClearAllTransientData(1, False)
        ValveObj.TransientData(1).ParseDataSetData(DataString, IPos, True)
        ValveObj.ClearAllTransientData(2, False)
        ValveObj.TransientData(2).ParseDataSetData(DataString, IPos, True)

        ' For now, blow these values by without storing them
        GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)    ' InputDataSource
        ' These three items are read only to move IPos past them. Dropping the reads would shift
        ' every later field by three items.
        GetSingleData(DataString, IPos, SepType, TempOneValue, ErrFlag)    ' Initial Value or Override
        GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)      ' used for input data source Units, currently not saved by CV object
        ' AlwaysControl and UseDefaultFailureAction are the only Boolean items in the record. They
        ' are read with GetBooleanData, not as integers.
        GetBooleanData(DataString, IPos, SepType, CLogic, ErrFlag)
        ValveObj.AlwaysControl = CLogic
        GetBooleanData(DataString, IPos, SepType, CLogic, ErrFlag)
        ValveObj.UseDefaultFailureAction = CLogic
        GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)
        ValveObj.FailureActionInlet = TempInteger
        GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)
        ValveObj.FailureActionOutlet = TempInteger
        GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)
        ValveObj.OverrideFunction = TempInteger
        GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)
        ValveObj.OverrideType = TempInteger
        GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)
        ValveObj.OverrideStagnation = TempInteger
        GetSingleData(DataString, IPos, SepType, TempOneValue, ErrFlag)
        ValveObj.OverrideValue = TempOneValue
        GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
        ValveObj.OverrideUnits = TempString
        GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)
        ValveObj.OverrideAtSteady = TempInteger

        ' Clean up a few things that may have happened because of bad data in the files.  Even if we change a value here, they will run
        ' fine.  This approach is to prevent fatal crash errors sometimes after the executable has already messed up the parent data
        ' by storing bad values in it from running a scenario that produces an error

        ' This is extra processing for control valve data
        ' If no closed options are defined, but we are allowing closed behavior, change the closed type from custom definition (0) to
        ' use the closed loss type (-1).  This prevents problems in older cases or from any bad storage of the data type

        ' This prevents problems in older cases or from any bad storage of the data type
        If (ValveObj.ClosedType > -2) Then
        End If
        ' Similarly, all valves that are initially fully open have to have an open loss, so if it is zero or some bad value then reset its
        ' loss type back to the fully open zero loss value
        ' No change in the full open loss value is required because if the loss type is defined to be fully open, the value is irrelevant
        If (ValveObj.LossType = cvOpenLossType.Custom And ValveObj.FullOpenLoss = 0) Then ValveObj.LossType = cvOpenLossType.Fully_Open


        '=====================================================================================================
        ' ------ Fix for control valves at initial condition
        '  This code is a temporary fix that is to solve a problem with control valves at initial condition
        '  In the long run, we would like the exe to process control valves properly during the initial condition
        '  state.  Currently, a control valve in the initial condition state is set to either be fully open (and its
        '  overriding option selected), or its overriding option is selected and it is controlled by the overriding function in the
        '  job.  (This is set if we are past this first time or if the option from the sql was set.  Do we really
        '  want to support separate initial condition and overriding states for control valves and, if so, is the option
        '  in the sql enough?)
        '  Also, the xy data for the open percent vs. time changes on every time step, and we do not pass that information
        '  back to the parent from the exe and all the results from the exe reflect the overriding state (as appropriate).
        '  At least for now, we will solve this problem by converting the open percent vs. time data into a literal data set controlled
        '  like all other overriding options done by the server with user defined, literal, dynamically defined data.
        '  We will set the control valve to use overriding and set the overriding function as literal user defined data and move
        '  the initial data to the user defined data and leave it there for the entire life of the job.  This will be a little inefficient,
        '  because we will actually be calling the overriding solution code for the control valves and storing the overriding function
        '  data every time with the initial values.  But it is very cheap to do (though it may be a small burden on the exe).  It will be
        '  much simpler to do this in the data read code (here) rather than trying to shift this in the exe as well.
        '
        If GlobalMod.UseControlValveOverrides And (ValveObj.TransientData(0).NumYGroups = 1) Then
            ' Move the open percent vs time data to the overriding function, set the original open percent vs. time data and the
            ' overriding function to the same values and turn the overriding function on
            ' Load the data into the new structure
            TempRawData = New CRawDataSet()
            ' The copy must be taken before the clear below, because the clear removes the only
            ' other source of the points and units.
            TempRawData.CopyMeFrom(ValveObj.TransientData(0))
            ' Clear the open percent vs. time data sets (all the rest will be irrelevant for the initial condition)
            ValveObj.TransientData(0).ClearAllXYData()
            ' The block runs only when there is exactly one Y group and leaves two groups. A data
            ' set that already has two groups is not converted a second time.
            ValveObj.TransientData(0).ResetNumYGroups(2)
            ' Load the overriden data into the override object and set the initial data lime to the same values, if the
            ' floating option is not selected
            For i = 1 To TempRawData.NumDataPoints
                ' The copied Y values go into group 1. With zero data points the loop body never
                ' runs, and only the units are carried over.
                ValveObj.TransientData(0).AddXYData(TempRawData.XValue(i), TempRawData.YValue(i, 1), 1, 0, False)
            Next i
            ' Rewrite the units similar to the way it is done in ParseCVOrificeBaseDataNew
            ValveObj.TransientData(0).XUnits = TempRawData.XUnits
            ' Both Y unit entries are copied from the saved set, including entry 2, even though
            ' the source had a single Y group.
            ValveObj.TransientData(0).YUnits(1) = TempRawData.YUnits(1)
            ValveObj.TransientData(0).YUnits(2) = TempRawData.YUnits(2)
            ' Get rid of the junk to just be sure, when its outside of the scope of this function it will go away, too
            TempRawData = Nothing
        End If

        ' ValveObj is only a local reference. Setting it to Nothing does not affect the junction's
        ' control valve object.
        ValveObj = Nothing

    End Sub

#End Region

#End Region


End Module
