' Checks whether a relief valve junction has enough input to be modelled, moves the two
' solver-adjustable valve parameters (loss value and Xt) between the solver and the user values,
' and merges the valve's fields from a scenario data string with those of its parent scenario.
' JctPropertiesOK appends one labelled status entry for each required property to the mvarPropDef
' arrays, starting after the current mvarNumPropDefs, and returns False if any appended entry
' failed. The solver methods work as a set: TransferXTSAndGSCValuesToSolver writes solver values,
' GetSolverValueInUserUnits reads them back in user units, and TransferSolverValuesToUser saves
' the user value before overwriting it so that a later call with ResetFlag restores it.
' BuildJctTypeScenarioData reads the scenario and parent strings in step, field by field, and
' returns the comparison text it collects.
Partial Class CJctReliefValve

#Region "   Class Data"

    'Conversation Variables

    'GSC variables

    'Specific check information

    'Scenario Data
#End Region

#Region "   Status and Validation Methods"
    ''' <summary>
    ''' Each check appends a label to mvarPropDefString and a status (1 met, 0 missing) to
    ''' mvarPropDefStatus at the next index after mvarNumPropDefs. Entries from earlier calls stay
    ''' in place unless the caller resets the count. A failing check does not stop the later checks,
    ''' so every missing item is flagged in one pass. The result is True only if none of the
    ''' appended checks set it to False.
    ''' </summary>
    Public Function JctPropertiesOK(ByRef Parent As CJctCommon, _
                                    ByRef AllowExtendedResults As Boolean) As Boolean
        Dim mstrCurveFitError As String
        Dim Stat As Boolean
        '-------------------
        '   Will return...
        '   ...TRUE - if Junction data is considered sufficient for model calculations
        '   ...FALSE - if Junction data is not yet complete
        '              Set ValidationError object flags for GUI notification as well
        '-------------------
        JctPropertiesOK = True  'Start by asuming everything is OK
        ' Only valve types 1, 2 and 3 add pressure entries. Any other ValveType goes straight to
        ' the loss value check.
        Select Case ValveType
            Case 1
                ' Set Pressure Required if not using remote sensing
                If UseRemoteSensing = False Then
                    ' If remote sensing is on, no set pressure entry is added here. The remote
                    ' high setpoint check near the end takes its place.
                    mvarNumPropDefs = mvarNumPropDefs + 1
                    mvarPropDefString(mvarNumPropDefs) = "Set Pressure"
                    ' Only checks that the crack pressure units exist. The pressure value itself
                    ' is not tested.
                    If UnitsExist(CrackPressureUnits) = False Then
                        JctPropertiesOK = False
                        mvarPropDefStatus(mvarNumPropDefs) = 0
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = 1
                    End If
                End If

            ' Types 2 and 3 need the same set pressure entry as type 1, plus an exit pressure
            ' entry.
            Case 2, 3
                ' Set Pressure Required if not using remote sensing
                If UseRemoteSensing = False Then
                    mvarNumPropDefs = mvarNumPropDefs + 1
                    mvarPropDefString(mvarNumPropDefs) = "Set Pressure"
                    If UnitsExist(CrackPressureUnits) = False Then
                        JctPropertiesOK = False
                        mvarPropDefStatus(mvarNumPropDefs) = 0
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = 1
                    End If
                End If
                ' Exit Pressure units required
                mvarNumPropDefs = mvarNumPropDefs + 1
                ' Added whether or not remote sensing is used. Only the back pressure units are
                ' checked.
                mvarPropDefString(mvarNumPropDefs) = "Exit Pressure"
                If UnitsExist(BackPressureUnits) = False Then
                    JctPropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = 0
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                End If
        End Select


        ' Loss Value Required
        mvarNumPropDefs = mvarNumPropDefs + 1
        ' Some loss types below overwrite this generic label. For a LossType not listed in the
        ' Select, the entry keeps the label "Loss Value" and nothing here writes its status.
        mvarPropDefString(mvarNumPropDefs) = "Loss Value"
        Select Case LossType
            Case 0, 7
                ' Cv
                mvarPropDefString(mvarNumPropDefs) = "Cv"
                ' Cv must be strictly positive, so 0 fails. LossType 1 below accepts 0.
                If mvarUserLossValue <= 0 Then
                    JctPropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = 0
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                End If
                ' Xt
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "Xt"
                ' The Xt entry is checked against mvarRestrictedArea, the same quantity that GSC
                ' parameter 1 moves to and from the solver.
                If mvarRestrictedArea <= 0 Then
                    JctPropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = 0
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                End If

            Case 1
                ' Zero is a valid loss value here and only negatives fail. The label stays "Loss
                ' Value".
                If mvarUserLossValue < 0 Then
                    JctPropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = 0
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                End If
            Case 2, 3
                ' Generalized and F' curves must have either a table of values or curve fit constants
                If CurveFitType = 2 Then
                    ' Check for raw data
                    Dim DCI As Integer
                    Dim RdOK As Boolean = False
                    ' Curve fit type 2 relies on the raw data set named by the parent junction's
                    ' RawDataFileName. An index of 0 or less means no data set was found, so RdOK
                    ' stays False.
                    DCI = RawDataManager.GetDataSetIndex(Parent.RawDataFileName)
                    If DCI > 0 Then
                        ' At least two points are required. A data set with NumDataPoints = 1
                        ' still leaves RdOK False.
                        If RawDataManager(DCI).NumDataPoints > 1 Then
                            RdOK = True
                        End If
                    End If
                    STAT = RdOK
                Else
                    ' Standard .2 curve fit constants
                    Dim J As Integer
                    ' A single nonzero constant is enough. For example, constants 0, 0, 3.2 pass
                    ' at J = 2, while all zeros leave STAT False and fail the entry.
                    STAT = False
                    For J = 0 To NumCurveFitConsts - 1
                        If Not mvarCurveFitConstant(J) = 0 Then
                            STAT = True
                            Exit For
                        End If
                    Next J
                End If
                ' STAT holds the result of whichever branch ran above, either the raw data test or
                ' the constants test.
                If Not STAT Then
                    JctPropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = 0
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                End If
            Case 5, 8
                ' VariableDataType 0 means a single full-open value, checked the same way as Cv.
                ' Any other value sends the variable data through VariableCvKvOK.
                If Me.VariableDataType = 0 Then
                    mvarPropDefString(mvarNumPropDefs) = "Full Open Loss Value"
                    If mvarUserLossValue <= 0 Then
                        JctPropertiesOK = False
                        mvarPropDefStatus(mvarNumPropDefs) = 0
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = 1
                    End If
                ElseIf VariableCvKvOK(Parent, mstrCurveFitError) = False Then
                    ' The error text returned by VariableCvKvOK replaces the label, so the GUI
                    ' shows the specific reason rather than a generic property name.
                    mvarPropDefString(mvarNumPropDefs) = mstrCurveFitError
                    JctPropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = 0
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                End If
            Case 12
                ' A discharge coefficient of 0 is accepted and only negatives fail. The area entry
                ' that follows must be strictly positive.
                mvarPropDefString(mvarNumPropDefs) = "Discharge Coefficient"
                If mvarUserLossValue < 0 Then
                    JctPropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = 0
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                End If
                ' Effective Orifice Area
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "Effective Orifice Area"
                ' The effective orifice area is read from FlowArea.
                If FlowArea <= 0 Then
                    JctPropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = 0
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                End If
        End Select
        ' Check Reference Density data if appropriate
        If LossType = 3 Then
            ' Only LossType 3 adds a reference density entry.
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Reference Density"
            ' NoCorrection and WaterAtSTP need no further input. UserSpecified needs a positive
            ' density and existing units. Any other RefDensityType leaves this entry's status
            ' unwritten.
            Select Case RefDensityType
                Case refdensityEnum.NoCorrection
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                Case refdensityEnum.WaterAtSTP
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                Case refdensityEnum.UserSpecified
                    ' VB's Or evaluates both sides. A non-positive value or missing units each
                    ' fail the entry on their own.
                    If RefDensityUserValue <= 0 Or UnitsExist(RefDensityUserUnits) = False Then
                        JctPropertiesOK = False
                        mvarPropDefStatus(mvarNumPropDefs) = 0
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = 1
                    End If
            End Select
        End If
        ' Base Area
        If mvarBaseAreaType = 2 Or mvarBaseAreaType = 3 Then
            ' Base area types 2 and 3 need an explicit positive area with existing units. Other
            ' types add no entry.
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Base Area"
            If mvarBaseAreaValue <= 0 Or UnitsExist(mvarBaseAreaUnits) = False Then
                JctPropertiesOK = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If

        ' Here the high setpoint stands in for the set pressure entry skipped above. Zero or any
        ' negative value fails.
        If UseRemoteSensing = True Then
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Remote Sensing High Pressure Setpoint"
            If RemoteSetpointHigh <= 0 Then
                JctPropertiesOK = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If

    End Function

#End Region

#Region "   Solver Methods"

    ''' <summary>
    ''' Acts only when solverValueType is All or GSC. First call with ResetFlag False to save the
    ''' current user value and replace it with the solver result. Then call with ResetFlag True to
    ''' restore it. Each parameter has one saved slot, so a second non-reset call in a row
    ''' overwrites the saved copy with the value already replaced.
    ''' </summary>
    Public Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, _
                   Optional ByRef GSCParameter As Integer = 0, _
                   Optional ByRef ResetFlag As Boolean = False)
        If solverValueType = solverValueTypeEnum.solverValueTypeAll Or solverValueType = solverValueTypeEnum.solverValueTypeGSC Then
            ' GSC Values
            Select Case GSCParameter
                Case 0
                    ' this will be valve Cv or loss value
                    If ResetFlag = False Then
                        ' Saving before overwriting is what lets the reset branch bring back the
                        ' user's own loss value.
                        mvarStoredLossValueUser = LossValueUser
                        ' The value comes from GetSolverValueInUserUnits, which passes the loss
                        ' value through without any unit conversion.
                        LossValueUser = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, _
                                                                  GSCParameter)
                    Else
                        LossValueUser = mvarStoredLossValueUser
                    End If
                Case 1
                    ' this will be the valve Xt
                    If ResetFlag = False Then
                        ' Same save-then-overwrite order as the loss value, applied to
                        ' RestrictedArea.
                        mvarStoredRestrictedArea = RestrictedArea
                        ' For parameter 1, GetSolverValueInUserUnits converts the parent
                        ' junction's solver area into RestrictedAreaUnits.
                        RestrictedArea = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, _
                                                                   GSCParameter)
                    Else
                        RestrictedArea = mvarStoredRestrictedArea
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Writes a solver value for GSC parameter 0 or 1 when solverValueType is All or GSC. Other
    ''' parameter numbers are ignored. Parameter 0 is held in this object, unconverted. Parameter 1
    ''' is handed to the parent junction object at ParentJctIndex, so reads of parameter 1 also go
    ''' through that object.
    ''' </summary>
    Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, _
                   Optional ByRef GSCParameter As Integer = 0, _
                   Optional ByRef ValueToSet As Single = 0)
        If solverValueType = solverValueTypeEnum.solverValueTypeAll Or solverValueType = solverValueTypeEnum.solverValueTypeGSC Then
            ' GSC Values
            Select Case GSCParameter
                Case 0
                    ' this will be valve Cv or loss value
                    mvarSolverLossValue = ValueToSet
                Case 1
                    ' this will be the valve Xt
                    JctObj(ParentJctIndex).CdASolverSet(ValueToSet)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Only the GSC value type is handled. For any other type the function returns 0 and
    ''' ReturnUnits stays empty. SolverValue is also filled by reference with the raw solver number,
    ''' so callers get both the raw and the converted value.
    ''' </summary>
    Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single
        ' Return solver valve in UserValue
        ReturnUnits = ""
        Select Case solverValueType

            Case solverValueTypeEnum.solverValueTypeGSC
                ' GSC Values
                Select Case GSCParameter
                    Case 0
                        ' this will be valve loss value
                        SolverValue = mvarSolverLossValue
                        ' The loss value is unitless, so the raw and user values are the same
                        ' number.
                        GetSolverValueInUserUnits = mvarSolverLossValue
                        ReturnUnits = "None"
                    Case 1
                        ' this will be the valve Xt
                        SolverValue = JctObj(ParentJctIndex).CdASolver()    'Convert solver value to Xt solver in ft2
                        ' If RestrictedAreaUnits does not exist, the result stays 0 while
                        ' ReturnUnits still names those units. Otherwise the raw value is scaled;
                        ' for example, a solver value of 2 with a factor of 144 returns 288.
                        If UnitsExist(RestrictedAreaUnits) Then
                            GetSolverValueInUserUnits = SolverValue * Convert_From_Feet_Squared(RestrictedAreaUnits)
                        End If
                        ReturnUnits = RestrictedAreaUnits
                End Select
        End Select
    End Function

#End Region

#Region "   Scenario Handling"
    ''' <summary>
    ''' Reads the scenario and parent strings in step, one field at a time. GetStringData reads the
    ''' next field from each string at IPos and ParentPos. Each field or block is compared by
    ''' CompareDataString, CompareVariableDataString or the scenario manager, and CommentString
    ''' carries the result out. The loop counter i is the field number given to SetDataOrigin, so
    ''' the loop order must match the layout of the stored string. When ActionType is 3, several
    ''' groups are not read at all.
    ''' </summary>
    Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, _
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
        '----------------------------
        '   General procedure to Jct type object settings to a scenario RDS
        '       IDX will always point to the next available position to start comparison for the next variable in the string
        '----------------------------
        If EXE_Mode = True Then On Error Resume Next

        Dim DataSource As datasourceEnum
        Dim Retlen As Integer
        Dim ParentRetlen As Integer
        Dim TempPipeNum As Integer
        Dim RetStr As String
        Dim ParentStr As String
        Dim DataExists As Boolean
        Dim i As Integer
        Dim DupCount As Integer
        Dim RetPos As Integer
        Dim DefaultStr As Integer
        Dim CommentString As String
        '---------------------
        '   These 'static' variables will hold data that may exist beyond the current datastring
        '   They may be used more than once depending on the action or point of comparison
        CommentString = ""

        ' Set this to default if a version has not been selected yet
        If ScenarioAppNum < 0 Then
            ' Both versions are set by reference, so when no application number has been chosen
            ' the caller sees JctTypeVerNum in ScenarioDataVer and ParentDataVer.
            ScenarioDataVer = JctTypeVerNum
            ParentDataVer = JctTypeVerNum
        End If
        '---------------------
        '   Section for all sequencing data
        '---------------------
        DataExists = False
        ' Fields 1 to 9 are the sequencing data. Field 10 is the variable list tagged 2110,
        ' compared right after this loop.
        For i = 1 To 9
            Call GetStringData(ScenarioString, IPos, SepType, RetStr, Retlen)
            Call GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentRetlen)

            If i = 9 Then
                ' Field 9 is the counter for the variable list that follows. DupCount and
                ' DefaultStr pass through SetCounterFieldInfo and then on to
                ' CompareVariableDataString.
                Call SetCounterFieldInfo(ActionType, 1, DupCount, IPos, ScenarioString, RetPos, ParentPos, ParentString, SepType, RetStr, ParentStr, Retlen, DefaultStr, 0)
                ' Field 3 is read before field 9, so DataExists is already decided here. If field
                ' 3 held 0, the counter is compared as "0" with length 0, whatever either string
                ' held.
                If DataExists = True Then
                    Retlen = 0   '(Required for summary screen update)
                    RetStr = "0"
                End If
            ElseIf i = 3 Then
                ' The scenario value wins. The parent's field 3 is consulted only when the
                ' scenario field is empty; for example, scenario "" with parent "0" sets
                ' DataExists.
                If Not RetStr = "" Then
                    If CInteger(RetStr) = 0 Then DataExists = True
                ElseIf Not ParentStr = "" Then
                    If CInteger(ParentStr) = 0 Then DataExists = True
                End If
            Else
                ' Other fields compare with default 0, so the counter's default from
                ' SetCounterFieldInfo does not carry over to them.
                DefaultStr = 0
            End If
            Call CompareDataString(ActionType, CommentString, RetStr, ParentStr, DataSource, JctTypeDataSource, Retlen, ParentRetlen, DefaultStr)

            ' With ActionType 4, each field whose value came from this scenario is recorded under
            ' its field number.
            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(i, ScenarioName)
            End If

        Next i

        ' Now compare variable data - primary scenario data string allways takes priority
        Call CompareVariableDataString(ActionType, 1, 2110, 1, CommentString, DupCount, IPos, ScenarioString, RetPos, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, DefaultStr, DataExists, -999)

        '---------------------
        '   Section for junction input variables
        '---------------------
        DataExists = False
        ' Fields 11 to 22 are junction inputs. DataExists was cleared above and is now set by
        ' field 12 alone.
        For i = 11 To 22
            Call GetStringData(ScenarioString, IPos, SepType, RetStr, Retlen)
            Call GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentRetlen)
            ' Field 12 is decided like field 3, with the scenario taking priority over the parent.
            If i = 12 Then
                If Not RetStr = "" Then
                    If CInteger(RetStr) = 0 Then DataExists = True
                ElseIf Not ParentStr = "" Then
                    If CInteger(ParentStr) = 0 Then DataExists = True
                End If
            ElseIf i = 13 And DataExists = True And Not RetStr = "" Then
                ' Fields 13 to 16 are overwritten only when field 12 was 0 and the scenario string
                ' itself has a value. For example, field 12 "0" with a nonempty scenario field 14
                ' compares field 14 as "None" with length 0.
                Retlen = 0     '(Required for summary screen update)
                RetStr = "0"
            ElseIf i = 14 And DataExists = True And Not RetStr = "" Then
                Retlen = 0     '(Required for summary screen update)
                RetStr = "None"
            ElseIf i = 15 And DataExists = True And Not RetStr = "" Then
                Retlen = 0     '(Required for summary screen update)
                RetStr = "0"
            ElseIf i = 16 And DataExists = True And Not RetStr = "" Then
                Retlen = 0     '(Required for summary screen update)
                RetStr = "None"
            End If
            Call CompareDataString(ActionType, CommentString, RetStr, ParentStr, DataSource, JctTypeDataSource, Retlen, ParentRetlen, 0)

            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(i, ScenarioName)
            End If

        Next i

        ' The raw data block at position 23 is parsed by the scenario manager rather than by
        ' GetStringData. The text it returns is appended to the comment.
        TempPipeNum = 23
        RetStr = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
        CommentString = CommentString & RetStr
        If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
            Call SetDataOrigin(TempPipeNum, ScenarioName)
        End If

        ' With ActionType 3, fields 24 to 27 and the variable list tagged 2126 are not read.
        If Not ActionType = 3 Then
            For i = 24 To 25
                Call GetStringData(ScenarioString, IPos, SepType, RetStr, Retlen)
                Call GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentRetlen)
                If i = 25 Then
                    ' Field 25 is the counter for the variable list tagged 2126. That compare
                    ' receives False instead of a DataExists flag.
                    Call SetCounterFieldInfo(ActionType, 1, DupCount, IPos, ScenarioString, RetPos, ParentPos, ParentString, SepType, RetStr, ParentStr, Retlen, DefaultStr, 0)
                Else
                    DefaultStr = 0
                End If
                Call CompareDataString(ActionType, CommentString, RetStr, ParentStr, DataSource, JctTypeDataSource, Retlen, ParentRetlen, DefaultStr)

                If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                    Call SetDataOrigin(i, ScenarioName)
                End If

            Next i

            ' Now compare variable data - primary scenario data string allways takes priority
            Call CompareVariableDataString(ActionType, 1, 2126, 1, CommentString, DupCount, IPos, ScenarioString, RetPos, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, DefaultStr, False, -999)

            ' A single-iteration loop for field 27, which is compared with default 0.
            For i = 27 To 27
                Call GetStringData(ScenarioString, IPos, SepType, RetStr, Retlen)
                Call GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentRetlen)
                Call CompareDataString(ActionType, CommentString, RetStr, ParentStr, DataSource, JctTypeDataSource, Retlen, ParentRetlen, 0)

                If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                    Call SetDataOrigin(i, ScenarioName)
                End If
            Next i
        End If

        ' Fields 28 to 31 are read for every ActionType.
        For i = 28 To 31
            Call GetStringData(ScenarioString, IPos, SepType, RetStr, Retlen)
            Call GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentRetlen)
            Call CompareDataString(ActionType, CommentString, RetStr, ParentStr, DataSource, JctTypeDataSource, Retlen, ParentRetlen, 0)

            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(i, ScenarioName)
            End If
        Next i

        ' ActionType 3 also skips fields 32 and 33 and the raw data blocks at 34 and 35.
        If Not ActionType = 3 Then
            For i = 32 To 33
                Call GetStringData(ScenarioString, IPos, SepType, RetStr, Retlen)
                Call GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentRetlen)
                Call CompareDataString(ActionType, CommentString, RetStr, ParentStr, DataSource, JctTypeDataSource, Retlen, ParentRetlen, 0)

                If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                    Call SetDataOrigin(i, ScenarioName)
                End If
            Next i

            ' Two raw data blocks follow each other here, numbered 34 and 35 for SetDataOrigin.
            TempPipeNum = 34
            RetStr = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
            CommentString = CommentString & RetStr
            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(TempPipeNum, ScenarioName)
            End If

            TempPipeNum = 35
            RetStr = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
            CommentString = CommentString & RetStr
            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(TempPipeNum, ScenarioName)
            End If
        End If

        ' Fields 36 to 47 are read for every ActionType, split across two loops with identical
        ' bodies.
        For i = 36 To 38
            Call GetStringData(ScenarioString, IPos, SepType, RetStr, Retlen)
            Call GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentRetlen)
            Call CompareDataString(ActionType, CommentString, RetStr, ParentStr, DataSource, JctTypeDataSource, Retlen, ParentRetlen, 0)

            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(i, ScenarioName)
            End If
        Next i

        For i = 39 To 47
            Call GetStringData(ScenarioString, IPos, SepType, RetStr, Retlen)
            Call GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentRetlen)
            Call CompareDataString(ActionType, CommentString, RetStr, ParentStr, DataSource, JctTypeDataSource, Retlen, ParentRetlen, 0)

            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(i, ScenarioName)
            End If
        Next i

        ' ActionType 3 skips fields 48 to 50.
        If Not ActionType = 3 Then
            For i = 48 To 50
                Call GetStringData(ScenarioString, IPos, SepType, RetStr, Retlen)
                Call GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentRetlen)
                Call CompareDataString(ActionType, CommentString, RetStr, ParentStr, DataSource, JctTypeDataSource, Retlen, ParentRetlen, 0)

                If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                    Call SetDataOrigin(i, ScenarioName)
                End If
            Next i
        End If

        ' The variable data compare after this loop is tagged with field number 2154 (field 54).
        For i = 51 To 53
            Call GetStringData(ScenarioString, IPos, SepType, RetStr, Retlen)
            Call GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentRetlen)
            If i = 53 Then
                ' The field 53 counter uses type 4 rather than 1, matching the type passed to
                ' CompareVariableDataString for tag 2154.
                Call SetCounterFieldInfo(ActionType, 4, DupCount, IPos, ScenarioString, RetPos, ParentPos, ParentString, SepType, RetStr, ParentStr, Retlen, DefaultStr, 0)
            Else
                DefaultStr = 0
            End If
            Call CompareDataString(ActionType, CommentString, RetStr, ParentStr, DataSource, JctTypeDataSource, Retlen, ParentRetlen, DefaultStr)

            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(i, ScenarioName)
            End If

        Next i

        ' Now compare variable data - primary scenario data string allways takes priority
        Call CompareVariableDataString(ActionType, 1, 2154, 4, CommentString, DupCount, IPos, ScenarioString, RetPos, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, DefaultStr, False, -999)

        ' ActionType 3 skips fields 55 to 60.
        If Not ActionType = 3 Then
            For i = 55 To 60
                Call GetStringData(ScenarioString, IPos, SepType, RetStr, Retlen)
                Call GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentRetlen)
                Call CompareDataString(ActionType, CommentString, RetStr, ParentStr, DataSource, JctTypeDataSource, Retlen, ParentRetlen, 0)

                If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                    Call SetDataOrigin(i, ScenarioName)
                End If
            Next i
        End If

        ' Fields 61 to 64 are read for every ActionType.
        For i = 61 To 64
            Call GetStringData(ScenarioString, IPos, SepType, RetStr, Retlen)
            Call GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentRetlen)
            Call CompareDataString(ActionType, CommentString, RetStr, ParentStr, DataSource, JctTypeDataSource, Retlen, ParentRetlen, 0)

            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(i, ScenarioName)
            End If
        Next i

        ' The raw data block at 65 is the last field read. Its text is the last part appended
        ' before CommentString is returned.
        TempPipeNum = 65
        RetStr = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
        CommentString = CommentString & RetStr
        If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
            Call SetDataOrigin(TempPipeNum, ScenarioName)
        End If

        'Return CommentString
        Return CommentString

    End Function

#End Region

End Class
