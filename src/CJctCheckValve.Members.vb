' Holds a check valve's type-level data and reads it back from a text record. That data covers the
' loss curves against disk angle and translation, the chosen model data parameters, and the loss
' multipliers. Selected parameter ids live in a 1-based array with a separate count. MDParamIndex
' searches that array, and selecting, testing and syncing a list box all go through it. The
' dictionary and header methods use one shared set of parameter ids. ParseJctTypeData consumes a
' delimited string field by field while advancing IPos, and CopyJctTypeFrom reuses it to copy from
' another check valve.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Friend Class CJctCheckValve

    ''' <summary>Loss data of the valve against disk angle.</summary>
    Public Property ValveLossVsTheta() As CRawDataSet
        Get
            ValveLossVsTheta = mvarValveLossVsTheta
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarValveLossVsTheta = Value
        End Set
    End Property

    ''' <summary>Loss data of the valve against disk translation.</summary>
    Public Property ValveLossVsTranslation() As CRawDataSet
        Get
            ValveLossVsTranslation = mvarValveLossVsTranslation
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarValveLossVsTranslation = Value
        End Set
    End Property

    ''' <summary>
    ''' Always returns the same bracketed section tag.
    ''' </summary>
    Public Function GetCustomHeader() As String
        GetCustomHeader = "[Check Valve List]"
    End Function

#Region "Model data parameters"
    ''' <summary>1-based position of Param among the selected parameters, 0 when it isn't selected.</summary>
    Public Function MDParamIndex(ByRef Param As Integer) As Integer
        Dim LoopCnt As Integer
        ' Zero is the not-found answer; with a count of 0 the loop never runs and this value is
        ' returned as is.
        MDParamIndex = 0
        ' Scans slots 1 to the count (slot 0 is never used) and returns the first matching slot;
        ' with ids 5, 9, 7 stored, asking for 7 returns 3.
        For LoopCnt = 1 To mvarNumMDParameters
            If mvarMDParameters(LoopCnt) = Param Then Return LoopCnt
        Next LoopCnt
    End Function

    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
        Dim LoopCnt As Integer
        ' When EXE_Mode is set, a runtime error here is skipped and execution continues with the
        ' next statement.
        If EXE_Mode Then On Error Resume Next
        ' Position is found once, before any change, and picks the branch; selecting an id already
        ' present or clearing one that is absent leaves the list alone, so an id never appears
        ' twice.
        Dim Position As Integer = MDParamIndex(Param)
        If Selected And Position = 0 Then
            ' Grows the list by one and appends at the end; ReDim Preserve keeps slots 1 to the
            ' old count, so ids stay in the order they were selected.
            mvarNumMDParameters = mvarNumMDParameters + 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf Not Selected And Position > 0 Then
            ' Shifts each later id down one slot to close the gap: with 5, 9, 7 stored and 9
            ' cleared, Position is 2, slot 2 takes 7, the count drops to 2 and the ReDim cuts off
            ' the old last slot.
            For LoopCnt = Position + 1 To mvarNumMDParameters
                mvarMDParameters(LoopCnt - 1) = mvarMDParameters(LoopCnt)
            Next LoopCnt
            mvarNumMDParameters = mvarNumMDParameters - 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If
    End Sub

    Friend Function JctTypeMDParamIsSelected(ByVal iMDParam As Integer) As Boolean
        ' An id counts as selected when MDParamIndex finds it in some slot and so returns a
        ' position above 0.
        Return MDParamIndex(iMDParam) > 0
    End Function

    Friend Sub SelectJctTypeMDParamsInListBox(ByVal LocalList As AFTCheckedListBox)
        Dim i As Integer
        With LocalList
            ' Item i of the box and entry i of AFTList are treated as the same item; every item is
            ' set checked or unchecked from whether its Value is a selected id, so the box mirrors
            ' the array both ways.
            For i = 0 To .AFTList.Count - 1
                .SetItemChecked(i, JctTypeMDParamIsSelected(LocalList.AFTList(i).Value))
            Next i
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Adds display names for the model data parameters FillJctTypeMDGrid fills for a check valve;
    ''' transient and sizing entries appear only when those features are on.
    ''' </summary>
    Friend Sub GetJctTypeMDParamDictionary(ByRef LocalDictionary As System.Collections.Generic.Dictionary(Of Integer, String))
        ' Dictionary.Add throws on a key that is already present, so the caller's dictionary must
        ' not already hold these ids; under EXE_Mode such a failing Add is just skipped.
        If EXE_Mode Then On Error Resume Next
        With LocalDictionary
            ' Each id added here has a matching case in LoadJctTypeMDHeader, so any listed
            ' parameter produces at least one header column.
            .Add(106, "Restricted Area")
            .Add(102, "Loss Model")
            .Add(103, "Loss Factor")
            .Add(104, "Flow Type")
            .Add(105, "Curve Fit Data")
            .Add(115, "Valve Diameter")
            .Add(121, "Density Correction Type")
            .Add(107, "Base Area")
            .Add(112, "Delta Pressure")
            .Add(120, "Closing Velocity")
            .Add(122, "Force Open Allowed")
            .Add(123, "Inertia Model")
            .Add(135, "Close On Deceleration Data")
            .Add(139, "Swing Check Valve Data")
            .Add(151, "Loss vs Theta Curve")
            .Add(141, "Translation Travel")
            .Add(152, "Loss vs Translation Curve")
            ' The transient entries depend on what ShowTransientFeatures returns at the moment of
            ' the call, so a dictionary built earlier is not updated if that changes.
            If ShowTransientFeatures() Then
                .Add(118, "Pre-Deceleration Transient Data Exists")
                .Add(119, "Force Open Transient Data Exists")
                .Add(116, "Absolute Transient Data")
                .Add(117, "Transient Special Condition")
            End If
            ' Sizing entries are gated the same way by IsAutomatedSizingUsedAny.
            If IsAutomatedSizingUsedAny() Then
                .Add(108, "Sizing Level")
                .Add(110, "Design Requirement List")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes the header of the columns FillJctTypeMDGrid fills for the parameter ParamNum into the grid's
    ''' current row, from the column after GridCol; GridCol comes back as the last column written. A
    ''' parameter FillJctTypeMDGrid fills no cell for adds no column.
    ''' </summary>
    Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)
        ' Under EXE_Mode a failing AddMDHeaderColumn is skipped, and the remaining columns are
        ' still attempted.
        If EXE_Mode Then On Error Resume Next
        ' Value-plus-units parameters move GridCol by 2 and single-column ones by 1; an id with no
        ' case writes nothing and GridCol comes back unchanged.
        Select Case ParamNum
            Case 106
                AddMDHeaderColumn(LocalGrid, GridCol, "Restricted" & vbCrLf & "Area", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Restricted Area" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
            Case 102
                AddMDHeaderColumn(LocalGrid, GridCol, "Loss" & vbCrLf & "Model", TextAlignEnum.LeftBottom)
            Case 103
                AddMDHeaderColumn(LocalGrid, GridCol, "Loss" & vbCrLf & "Factor", TextAlignEnum.RightBottom)
            Case 123
                AddMDHeaderColumn(LocalGrid, GridCol, "Inertia" & vbCrLf & "Model", TextAlignEnum.LeftBottom)
            Case 135
                ' Five columns: the data type, the velocity with its units, the window and the
                ' data source, so GridCol advances by 5.
                AddMDHeaderColumn(LocalGrid, GridCol, "Close On Decel." & vbCrLf & "Data Type", TextAlignEnum.LeftBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Min. Full Open" & vbCrLf & "Velocity", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Min. Full Open" & vbCrLf & "Velocity Units", TextAlignEnum.LeftBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Deceleration" & vbCrLf & "Window", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Dynamic Performance" & vbCrLf & "Data Source", TextAlignEnum.LeftBottom)
            Case 139
                ' This block writes 18 columns in a fixed order; starting from GridCol 3, the last
                ' column written and the value handed back is 21.
                AddMDHeaderColumn(LocalGrid, GridCol, "Length" & vbCrLf & "to CG", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Length to CG" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Disk" & vbCrLf & "Area", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Disk Area" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Disk" & vbCrLf & "Weight", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Disk Weight" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Disk" & vbCrLf & "Inertia", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Disk Inertia" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Fluid" & vbCrLf & "Mass", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Fluid Mass" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Spring" & vbCrLf & "Constant", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Spring Constant" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Valve Closed" & vbCrLf & "Torque", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Valve Closed" & vbCrLf & "Torque Units", TextAlignEnum.LeftBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Minimum" & vbCrLf & "Disk Angle", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Maximum" & vbCrLf & "Disk Angle", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Valve" & vbCrLf & "Orientation", TextAlignEnum.LeftBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Orientation" & vbCrLf & "Angle", TextAlignEnum.RightBottom)
            Case 151
                AddMDHeaderColumn(LocalGrid, GridCol, "Loss vs Theta" & vbCrLf & "Curve", TextAlignEnum.LeftBottom)
            Case 141
                ' Fourteen columns that repeat the disk area, weight, fluid mass, spring and
                ' orientation headings of the case above, with travel in place of length to CG, a
                ' closed force instead of a torque, and no inertia or disk angle columns.
                AddMDHeaderColumn(LocalGrid, GridCol, "Translation" & vbCrLf & "Travel", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Translation Travel" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Disk" & vbCrLf & "Area", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Disk Area" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Disk" & vbCrLf & "Weight", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Disk Weight" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Fluid" & vbCrLf & "Mass", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Fluid Mass" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Spring" & vbCrLf & "Constant", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Spring Constant" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Valve Closed" & vbCrLf & "Force", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Valve Closed" & vbCrLf & "Force Units", TextAlignEnum.LeftBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Valve" & vbCrLf & "Orientation", TextAlignEnum.LeftBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Orientation" & vbCrLf & "Angle", TextAlignEnum.RightBottom)
            Case 152
                AddMDHeaderColumn(LocalGrid, GridCol, "Loss vs Translation" & vbCrLf & "Curve", TextAlignEnum.LeftBottom)
            Case 115
                AddMDHeaderColumn(LocalGrid, GridCol, "Valve Diam.", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Valve Diam." & vbCrLf & "Units", TextAlignEnum.LeftBottom)
            Case 104
                ' Four columns: the independent and the dependent variable, each followed by its
                ' units, all right-aligned.
                AddMDHeaderColumn(LocalGrid, GridCol, "Independent" & vbCrLf & "Variable", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Ind. Variable" & vbCrLf & "Units", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Dependent" & vbCrLf & "Variable", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Dep. Variable" & vbCrLf & "Units", TextAlignEnum.RightBottom)
            Case 105
                ' One column for each of the five curve fit constants, a to e.
                AddMDHeaderColumn(LocalGrid, GridCol, "Loss" & vbCrLf & "Constant a", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Loss" & vbCrLf & "Constant b", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Loss" & vbCrLf & "Constant c", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Loss" & vbCrLf & "Constant d", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Loss" & vbCrLf & "Constant e", TextAlignEnum.RightBottom)
            Case 121
                AddMDHeaderColumn(LocalGrid, GridCol, "Reference" & vbCrLf & "Density", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Reference" & vbCrLf & "Density Units", TextAlignEnum.LeftBottom)
            Case 107
                AddMDHeaderColumn(LocalGrid, GridCol, "Base Area", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Base Area" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
            Case 112
                AddMDHeaderColumn(LocalGrid, GridCol, "Delta" & vbCrLf & "Pressure", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Delta Pressure" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
            Case 108
                AddMDHeaderColumn(LocalGrid, GridCol, "Sizing" & vbCrLf & "Level", TextAlignEnum.CenterBottom)
            Case 110
                AddMDHeaderColumn(LocalGrid, GridCol, "Design" & vbCrLf & "Requirements", TextAlignEnum.LeftBottom)
            Case 118
                AddMDHeaderColumn(LocalGrid, GridCol, "Pre-Deceleration" & vbCrLf & "Data Exists", TextAlignEnum.RightBottom)
            Case 119
                AddMDHeaderColumn(LocalGrid, GridCol, "Force Open" & vbCrLf & "Data Exists", TextAlignEnum.RightBottom)
            Case 116
                AddMDHeaderColumn(LocalGrid, GridCol, "Absolute" & vbCrLf & "Transient Data", TextAlignEnum.RightBottom)
            Case 117
                AddMDHeaderColumn(LocalGrid, GridCol, "Transient" & vbCrLf & "Special Condition", TextAlignEnum.RightBottom)
            Case 120
                AddMDHeaderColumn(LocalGrid, GridCol, "Closing" & vbCrLf & "Velocity", TextAlignEnum.RightBottom)
                AddMDHeaderColumn(LocalGrid, GridCol, "Closing Velocity" & vbCrLf & "Units", TextAlignEnum.LeftBottom)
            Case 122
                AddMDHeaderColumn(LocalGrid, GridCol, "Force Open" & vbCrLf & "Allowed", TextAlignEnum.CenterBottom)
        End Select
    End Sub

    ''' <summary>
    ''' Loss multipliers use eight Y groups, as AddLossMultiplier_Arrow fills them. Both scalar
    ''' multipliers reset to 1 whether or not the table is released.
    ''' </summary>
    Public Sub ClearAllLossMultipliers(Optional ByRef TerminateObject As Boolean = False)
        ' True drops the reference to the table; False keeps the same table object and empties it
        ' in place.
        If TerminateObject Then
            mvarLossMultipliers = Nothing
        Else
            With mvarLossMultipliers
                .ClearAllXYData()
                ' Resets to eight Y groups so that each group's units can be set below; every
                ' axis, X included, is labelled None.
                .ResetNumYGroups(8)
                .XUnits = "None"
                .YUnits(1) = "None"
                .YUnits(2) = "None"
                .YUnits(3) = "None"
                .YUnits(4) = "None"
                .YUnits(5) = "None"
                .YUnits(6) = "None"
                .YUnits(7) = "None"
                .YUnits(8) = "None"
            End With
        End If
        mvarLossMultiplierValue = 1
        mvarCdAMultiplierValue = 1
    End Sub

    ''' <summary>
    ''' Reads the fields in the order BuildJctTypeData writes them (CustomJctDataOnly leaves out the
    ''' same blocks). Data sets are cleared before they are parsed.
    ''' </summary>
    Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As GlobalMod.appNumbers = GlobalMod.appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0)
        ' Each READMOD call reads the field at IPos and moves IPos past it, so the reads must keep
        ' exactly the writer's order; adding or dropping one read shifts every later field. Under
        ' EXE_Mode a failing read does not stop the routine.
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer
        Dim NumConstraints As Integer
        Dim iT As Integer
        Dim sT As Single
        Dim tT As String = ""

        ' Values are mostly read into the locals iT, sT and tT and then assigned through the
        ' properties, while a few reads go straight into backing fields.
        READMOD.GetIntegerData(DataString, IPos, SepType, iT, ErrFlag) : LossType = iT
        READMOD.GetIntegerData(DataString, IPos, SepType, iT, ErrFlag) : PressureType = iT
        READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : PressureUnits = tT
        READMOD.GetIntegerData(DataString, IPos, SepType, iT, ErrFlag) : FlowType = iT
        READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : FlowUnits = tT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : MaxGraphX = sT
        READMOD.GetIntegerData(DataString, IPos, SepType, iT, ErrFlag) : CurveFitType = iT
        ' The count goes straight into NumCurveFitConsts and sizes a 0-based array: a count of 3
        ' gives slots 0 to 2 and three reads, while a count of 0 reads no constants and leaves the
        ' existing array as it is.
        READMOD.GetIntegerData(DataString, IPos, SepType, NumCurveFitConsts, ErrFlag)
        If NumCurveFitConsts > 0 Then ReDim mvarCurveFitConstant(NumCurveFitConsts - 1)
        For I = 0 To NumCurveFitConsts - 1
            READMOD.GetSingleData(DataString, IPos, SepType, mvarCurveFitConstant(I), ErrFlag)
        Next I

        READMOD.GetIntegerData(DataString, IPos, SepType, iT, ErrFlag) : ValveState = iT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : RestrictedArea = sT
        READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : RestrictedAreaUnits = tT
        READMOD.GetSingleData(DataString, IPos, SepType, mvarUserLossValue, ErrFlag)
        READMOD.GetIntegerData(DataString, IPos, SepType, iT, ErrFlag) : mvarBaseAreaType = iT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : mvarBaseAreaValue = sT
        READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : mvarBaseAreaUnits = tT

        ' Emptying and resetting the table first makes the parsed multipliers replace the old ones
        ' rather than add to them; ParseDataSetData is given only the string and IPos, not SepType
        ' or ErrFlag.
        ClearAllLossMultipliers(False)
        mvarLossMultipliers.ParseDataSetData(DataString, IPos, True)

        ' The optimization flag, the design constraints and the cost description are read only
        ' when the record is not limited to custom junction data.
        If Not CustomJctDataOnly Then
            READMOD.GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
            READMOD.GetIntegerData(DataString, IPos, SepType, NumConstraints, ErrFlag)
            ' Existing constraints are cleared first; each constraint string, like the cost
            ' description after the loop, passes through CommonStrings.AddFluidComma before it is
            ' stored.
            ClearConstraints()
            For I = 1 To NumConstraints
                READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True)
                tT = CommonStrings.AddFluidComma(tT, True)
                AddConstraint(tT)
            Next I
            READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True)
            JctCostDBDesc = CommonStrings.AddFluidComma(tT, True)
        End If

        READMOD.GetIntegerData(DataString, IPos, SepType, iT, ErrFlag) : DeltaPressureType = iT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : DeltaPressure = sT
        READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : DeltaPressureUnits = tT

        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : FD = sT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : FL = sT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : ID = sT
        READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : IDUnits = tT

        ' Second optional block: two flags, both transient data sets (each cleared just before it
        ' is parsed) and the closing velocity with its units.
        If Not CustomJctDataOnly Then
            READMOD.GetIntegerData(DataString, IPos, SepType, iT, ErrFlag) : PctDependentValues = iT
            READMOD.GetIntegerData(DataString, IPos, SepType, iT, ErrFlag) : TransientSpecialCondition = iT
            ClearAllTransientData(0)
            mvarTransientData(0).ParseDataSetData(DataString, IPos, True)
            ClearAllTransientData(1)
            mvarTransientData(1).ParseDataSetData(DataString, IPos, True)
            READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : CloseVelocity = sT
            READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : CloseVelocityUnits = tT
        End If

        READMOD.GetIntegerData(DataString, IPos, SepType, iT, ErrFlag) : RefDensityType = iT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : RefDensityUserValue = sT
        READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : RefDensityUserUnits = tT

        READMOD.GetIntegerData(DataString, IPos, SepType, iT, ErrFlag) : AllowOpenInTransient = iT

        READMOD.GetIntegerData(DataString, IPos, SepType, iT, ErrFlag) : ValveInertiaModel = iT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : DiskInertiaUser = sT
        READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : DiskInertiaUserUnits = tT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : LengthToCGUser = sT
        READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : LengthToCGUserUnits = tT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : DiskAreaUser = sT
        READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : DiskAreaUserUnits = tT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : DiskWeightUser = sT
        READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : DiskWeightUserUnits = tT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : SpringConstantUser = sT
        READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : SpringConstantUserUnits = tT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : ValveClosedTorqueUser = sT
        READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : ValveClosedTorqueUserUnits = tT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : ThetaMin = sT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : ThetaMax = sT
        ' The angle-based loss curve is cleared and then parsed, so it replaces any previous
        ' points; the translation curve and the user deceleration data below follow the same
        ' pattern.
        With mvarValveLossVsTheta
            .ClearAllXYData()
            .ParseDataSetData(DataString, IPos, True)
        End With
        READMOD.GetIntegerData(DataString, IPos, SepType, iT, ErrFlag) : DynamicPerformanceDataSource = iT
        READMOD.GetIntegerData(DataString, IPos, SepType, iT, ErrFlag) : ValveOrientationType = iT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : ValveOrientationAngle = sT
        ' The _Trans values are separate properties from the like-named disk weight, area and
        ' spring values read above, so both sets are kept side by side.
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : DiskWeightUser_Trans = sT
        READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : DiskWeightUserUnits_Trans = tT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : DiskAreaUser_Trans = sT
        READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : DiskAreaUserUnits_Trans = tT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : MaxTravelLengthUser = sT
        READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : MaxTravelLengthUserUnits = tT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : SpringConstantUser_Trans = sT
        READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : SpringConstantUserUnits_Trans = tT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : ValveClosedForceUser = sT
        READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : ValveClosedForceUserUnits = tT
        With mvarValveLossVsTranslation
            .ClearAllXYData()
            .ParseDataSetData(DataString, IPos, True)
        End With

        READMOD.GetIntegerData(DataString, IPos, SepType, iT, ErrFlag) : FluidMassType = iT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : FluidMassUser = sT
        READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : FluidMassUserUnits = tT

        READMOD.GetIntegerData(DataString, IPos, SepType, iT, ErrFlag) : PerformanceDataType = iT
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : MinFullOpenVelocityUser = sT
        READMOD.GetStringData(DataString, IPos, SepType, tT, ErrFlag, True) : MinFullOpenVelocityUserUnits = tT

        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : DecelMaxGraphX = sT
        READMOD.GetIntegerData(DataString, IPos, SepType, iT, ErrFlag) : DecelCurveFitType = iT
        ' Same pattern as the main curve fit: the count goes into DecelNumCurveFitConsts and sizes
        ' a 0-based array, and a zero count leaves that array unchanged.
        READMOD.GetIntegerData(DataString, IPos, SepType, DecelNumCurveFitConsts, ErrFlag)
        If DecelNumCurveFitConsts > 0 Then ReDim mvarDecelCurveFitConstant(DecelNumCurveFitConsts - 1)
        For I = 0 To DecelNumCurveFitConsts - 1
            READMOD.GetSingleData(DataString, IPos, SepType, mvarDecelCurveFitConstant(I), ErrFlag)
        Next I
        With mvarDecelUserRawData
            .ClearAllXYData()
            .ParseDataSetData(DataString, IPos, True)
        End With

        ' The window size is the last field read, and IPos comes back pointing just past it for
        ' whatever the caller reads next.
        READMOD.GetSingleData(DataString, IPos, SepType, sT, ErrFlag) : DecelWindowSize = sT

    End Sub

    ''' <summary>
    ''' Copies another check valve's type data by writing it and reading it back
    ''' (BuildJctTypeData, ParseJctTypeData).
    ''' </summary>
    Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon, Optional ByRef CopyLevel As Integer = 0)
        Dim Data As String
        Dim IPos As Integer = 2
        Dim ErrFlag As Integer

        ' Under EXE_Mode an error during the build or the parse is skipped rather than raised to
        ' the caller.
        If EXE_Mode Then On Error Resume Next
        ' Only a check valve source is accepted; any other junction type returns at once and
        ' leaves this object unchanged.
        If Not TypeOf OtherJct.SpecificJunctionType Is CJctCheckValve Then Exit Sub

        ' The parse reads the source's record with CustomJctDataOnly False, so the optional blocks
        ' are read too, starting at IPos 2 with comma separators and JctTypeVerNum as the version;
        ' ErrFlag is not examined afterwards.
        Data = OtherJct.JCheckValve.BuildJctTypeData(False)
        ParseJctTypeData(Data, IPos, sepTypeEnum.SepTypeComma, False, JctTypeVerNum, ErrFlag)
    End Sub

End Class
