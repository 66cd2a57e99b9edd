' Serializes a relief-valve junction's type-level settings into a comma-separated record, builds
' the text lines of its popup, copies settings from another relief-valve junction, keeps raw-data
' references in step with the loss type and checks pipe connections. BuildJctTypeData writes
' fields in a fixed order and drops several sections when only the junction's own data is wanted,
' so field positions after the first dropped section differ between the two forms.
' FillJctTypePopUp fills a 1-based string array and publishes the number of filled entries through
' NumJctTypePopUpLines. CopyJctTypeFrom raises LoadFlag while assigning properties, hands the
' constraint list to CopyOptimizationData, then recalculates the base area. JctConnectionsOK
' records its verdict as a "Pipe Connections" property-definition entry besides returning it.
Option Strict Off
Option Explicit On

Partial Class CJctReliefValve


    ''' <summary>
    ''' Builds the record by appending each field behind its own comma, so the result starts with a
    ''' comma and has no trailing one. Counts are written before their variable-length lists
    ''' (curve-fit constants, constraint names, rate points), which lets a reader know how many
    ''' fields follow. With CustomJctDataOnly False the optimization, transient, remote-sensing and
    ''' surge-anticipation sections are included; with True they are left out entirely.
    ''' </summary>
    Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String
        '! When CustomJctDataOnly is set, only the data of this junction itself
        '!          is written (with no reference to constituents, etc.)
        Dim i As Integer
        Dim sbTypeDataString As New System.Text.StringBuilder()

        ' The error handler is active only in EXE_Mode; there a failing append is skipped and its
        ' field is simply absent from the record, while in the other mode the exception reaches
        ' the caller.
        If EXE_Mode Then On Error Resume Next
        sbTypeDataString.Append("")
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(ValveType)))
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(LossType)))
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(PressureType)))
        sbTypeDataString.Append("," & PressureUnits.Trim)
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(FlowType)))
        sbTypeDataString.Append("," & FlowUnits.Trim)
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(MaxGraphX)))
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(CurveFitType)))
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(NumCurveFitConsts)))

        ' Constants are zero-based, indexes 0 to NumCurveFitConsts - 1; with a count of 3 the
        ' record carries the count followed by three constants, and with a count of 0 only the
        ' count is written.
        For i = 0 To NumCurveFitConsts - 1
            sbTypeDataString.Append("," & CDecimalWrite(ToSTR(mvarCurveFitConstant(i))))
        Next i

        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(ValveState)))
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(CrackPressureType)))
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(CrackPressure)))
        sbTypeDataString.Append("," & CrackPressureUnits.Trim)
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(BackPressure)))
        sbTypeDataString.Append("," & BackPressureUnits.Trim)
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(RestrictedArea)))
        sbTypeDataString.Append("," & RestrictedAreaUnits.Trim)
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(mvarUserLossValue)))
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(mvarBaseAreaType)))
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(mvarBaseAreaValue)))
        sbTypeDataString.Append("," & mvarBaseAreaUnits.Trim)

        ' The loss-multiplier data set writes its own serialized text at this position, so
        ' everything after it is shifted by however many fields that text holds.
        sbTypeDataString.Append("," & mvarLossMultipliers.BuildDataSetData(True))

        ' Constraint names and the cost-database description pass through RemoveFluidComma before
        ' writing, unlike the unit strings elsewhere, which are only trimmed.
        If Not CustomJctDataOnly Then
            sbTypeDataString.Append("," & CDecimalWrite(ToSTR(mvarOptimizeFlag)))
            sbTypeDataString.Append("," & CDecimalWrite(ToSTR(mvarNumConstraints)))

            ' Constraint names are 1-based here, from 1 to mvarNumConstraints; a count of zero
            ' writes no names.
            For i = 1 To mvarNumConstraints
                sbTypeDataString.Append("," & RemoveFluidComma(mvarConstraintName(i), "", True))
            Next i

            sbTypeDataString.Append("," & RemoveFluidComma(JctCostDBDesc, "", True))
        End If

        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(FD)))
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(FL)))
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(ID)))
        sbTypeDataString.Append("," & IDUnits.Trim)

        ' Transient settings and both transient data sets are written only in the full form, in
        ' the order set 0 then set 1.
        If Not CustomJctDataOnly Then
            sbTypeDataString.Append("," & CDecimalWrite(ToSTR(PctDependentValues)))
            sbTypeDataString.Append("," & CDecimalWrite(ToSTR(TransientSpecialCondition)))
            sbTypeDataString.Append("," & mvarTransientData(0).BuildDataSetData(True))
            sbTypeDataString.Append("," & mvarTransientData(1).BuildDataSetData(True))
        End If

        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(RefDensityType)))
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(RefDensityUserValue)))
        sbTypeDataString.Append("," & RefDensityUserUnits.Trim)

        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(OpeningType)))
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(ClosingType)))
        sbTypeDataString.Append("," & CBooleanWrite(Balanced))
        sbTypeDataString.Append("," & CDecimalWrite(VariableDataType))
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(OverPressure)))
        sbTypeDataString.Append("," & OverPressureUnits.Trim)
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(BlowdownPressure)))
        sbTypeDataString.Append("," & BlowdownPressureUnits.Trim)

        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(PresetProfileType)))
        If Not CustomJctDataOnly Then
            sbTypeDataString.Append("," & CBooleanWrite(UseRemoteSensing))
            sbTypeDataString.Append("," & CDecimalWrite(ToSTR(RemotePipeNumber)))
            sbTypeDataString.Append("," & CDecimalWrite(ToSTR(RemoteLocationType)))
        End If

        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(ApplyClosingRate)))
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(ApplyOpeningRate)))
        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(NumberofRateDataPoints)))

        ' Rate points are 1-based and each contributes four fields in a fixed order, so 2 points
        ' add 8 fields after the count and 0 points add none.
        For i = 1 To NumberofRateDataPoints
            sbTypeDataString.Append("," & CDecimalWrite(ToSTR(FromRatePercent(i))))
            sbTypeDataString.Append("," & CDecimalWrite(ToSTR(ToRatePercent(i))))
            sbTypeDataString.Append("," & CDecimalWrite(ToSTR(MaxUserClosingRate(i))))
            sbTypeDataString.Append("," & CDecimalWrite(ToSTR(MaxUserOpeningRate(i))))
        Next i

        ' The setpoint unit strings and the surge-only opening flag are appended as they are,
        ' without trimming or CDecimalWrite.
        If Not CustomJctDataOnly Then
            sbTypeDataString.Append("," & CBooleanWrite(UseSurgeAnticipation))
            sbTypeDataString.Append("," & CDecimalWrite(ToSTR(RemoteSetpointHigh)))
            sbTypeDataString.Append("," & RemoteSetpointHighUnits)
            sbTypeDataString.Append("," & CDecimalWrite(ToSTR(RemoteSetpointLow)))
            sbTypeDataString.Append("," & RemoteSetpointLowUnits)
            sbTypeDataString.Append("," & ApplyOpeningRate_SurgeAnticipationOnly)
        End If

        ' These two values go through ToSTR only, without the CDecimalWrite step used for most
        ' numeric fields.
        sbTypeDataString.Append("," & ToSTR(CdADataSource))
        sbTypeDataString.Append("," & ToSTR(API526Designation))

        sbTypeDataString.Append("," & CDecimalWrite(ToSTR(mvarFlowArea)))
        sbTypeDataString.Append("," & mvarFlowAreaUnits.Trim)
        ' The Cv/Kv-Xt data set is the last field group of the record in both forms.
        sbTypeDataString.Append("," & mvarUserCvKv_XtInfo.BuildDataSetData(True))

        Return sbTypeDataString.ToString
    End Function

    ''' <summary>
    ''' Registers or drops this junction's raw-data reference for the current scenario according to
    ''' LossType. Loss types 2 and 3 always add the reference, 5 and 8 add it only when
    ''' VariableDataType is nonzero and remove it when it is 0, and every other loss type removes
    ''' it. RawDataKey is ByRef and comes back as "None" whenever the reference is removed or the
    ''' add returns 0; an empty key leaves everything unchanged.
    ''' </summary>
    Public Sub UpdateRawDataRefs(ByRef RawDataKey As String, ByRef JctNumber As Integer)
        Dim RetVal As Integer

        If EXE_Mode Then On Error Resume Next

        If Not EmptyString(RawDataKey) Then
            Select Case LossType
                Case 2, 3
                    RetVal = CType(COMPDATA.RawDataManager, CRawDataManager).AddRawDataReference(RawDataKey, JctNumber, COMPDATA.ScenarioMgr.CurrentNumber, 1)
                    ' A return of 0 from AddRawDataReference is treated as no reference held, so
                    ' the caller's key is reset to "None".
                    If RetVal = 0 Then RawDataKey = "None"
                Case 5, 8
                    If VariableDataType = 0 Then
                        CType(COMPDATA.RawDataManager, CRawDataManager).RemoveRawDataReference(RawDataKey, JctNumber, COMPDATA.ScenarioMgr.CurrentNumber)
                        RawDataKey = "None"
                    Else
                        RetVal = CType(COMPDATA.RawDataManager, CRawDataManager).AddRawDataReference(RawDataKey, JctNumber, COMPDATA.ScenarioMgr.CurrentNumber, 1)
                        If RetVal = 0 Then RawDataKey = "None"
                    End If
                Case Else
                    CType(COMPDATA.RawDataManager, CRawDataManager).RemoveRawDataReference(RawDataKey, JctNumber, COMPDATA.ScenarioMgr.CurrentNumber)
                    RawDataKey = "None"
            End Select
        End If
    End Sub


    ''' <summary>
    ''' Returns, as Object, a String array whose entries from index 1 to the final count are the
    ''' popup lines; index 0 is never written. Each line is added by incrementing k first, and
    ''' PrintNum gets a numeric code at the same index. TypeFlag 2 adds the lines that are shown
    ''' only in full mode.
    ''' </summary>
    Public Function FillJctTypePopUp(ByVal TypeFlag As Integer, ByRef Parent As CJctCommon) As Object
        'TypeFlag = 1 -> Only the limited data of this junction is shown.
        'TypeFlag = 2 -> All data is shown.

        Dim temp() As String
        Dim PrintNum() As Integer
        Dim MaxNumber As Integer
        Dim i, j, k As Integer
        Dim STRSeparator, STRBlank As String
        Dim DChar As String

        If EXE_Mode Then On Error Resume Next

        ' The list separator starts as the comma-type character and switches to the colon-type
        ' character when the decimal symbol equals it, so a list of constants never uses the same
        ' character as the decimal point inside each number.
        DChar = DecimalSymbol
        If DChar <> GetSepTypeCharacter(sepTypeEnum.SepTypeComma) Then
            STRSeparator = GetSepTypeCharacter(sepTypeEnum.SepTypeComma)
        Else
            STRSeparator = GetSepTypeCharacter(sepTypeEnum.septypeColon)
        End If

        STRBlank = "Unspecified"

        ' The branches below add at most 18 lines in one call (for example loss types 5 or 8 add
        ' two loss lines plus up to four Xt, FD, FL and diameter lines), which fits in indexes 1
        ' to 30.
        MaxNumber = 30
        ReDim temp(MaxNumber)
        ReDim PrintNum(MaxNumber)

        k = 0

        ' Special condition 0 is reported only in full mode; values 1, 2 and 5 are always
        ' reported, and any other value adds no line.
        Select Case Parent.SpecialCondition
            Case 0

                If TypeFlag = 2 Then
                    k = k + 1
                    temp(k) = "Special Condition: None"
                    PrintNum(k) = 101
                End If
            Case 2
                k = k + 1
                temp(k) = "Special Condition: Failed Open"
                PrintNum(k) = 101
            Case 1
                k = k + 1
                temp(k) = "Special Condition: Closed"
                PrintNum(k) = 101
            Case 5
                k = k + 1
                temp(k) = "Special Condition: Ignore"
                PrintNum(k) = 101
        End Select

        Select Case ValveType
            Case 1
                k = k + 1
                PrintNum(k) = 106
                temp(k) = "Valve Type: Relief Valve (Internal)"
            Case 2
                k = k + 1
                PrintNum(k) = 106
                temp(k) = "Valve Type: Relief Valve (At Exit)"
            Case 3
                k = k + 1
                PrintNum(k) = 106
                temp(k) = "Valve Type: Relief Valve (Inline Exit)"
        End Select

        ' Pressure lines below appear only when their unit string exists, so a value with no units
        ' is not shown at all.
        If UnitsExist(BackPressureUnits) Then
            k = k + 1
            PrintNum(k) = 108    '/'108= Back Pressure.
            temp(k) = "Exit Pressure= " & ToSTR(BackPressure) & " " & BackPressureUnits
        End If

        ' The balanced line is added unconditionally, in both modes.
        k = k + 1
        PrintNum(k) = 125
        If Balanced Then
            temp(k) = "Constant Backpressure (balanced): Yes"
        Else
            temp(k) = "Constant Backpressure (balanced): No"
        End If

        If UnitsExist(OverPressureUnits) Then
            k = k + 1
            PrintNum(k) = 127
            temp(k) = "Overpressure= " & ToSTR(OverPressure) & " " & OverPressureUnits
        End If

        If UnitsExist(CrackPressureUnits) Then
            k = k + 1
            PrintNum(k) = 107    '/'107= Crack Pressure.
            temp(k) = "Set  Pressure= " & ToSTR(CrackPressure) & " " & CrackPressureUnits
        End If


        If UnitsExist(BlowdownPressureUnits) Then
            k = k + 1
            PrintNum(k) = 127
            temp(k) = "Blowdown Pressure= " & ToSTR(BlowdownPressure) & " " & BlowdownPressureUnits
        End If


        ' For loss types 0, 1 and 7 a negative user loss value suppresses the line. For types 2,
        ' 3, 5 and 8 two lines are always counted: the shared description from PopupCommonString
        ' and a second line whose text depends on CurveFitType.
        Select Case LossType
            Case 0, 7
                If mvarUserLossValue >= 0.0! Then
                    k = k + 1
                    PrintNum(k) = 102
                    If LossType = 0 Then
                        temp(k) = "Cv= " & ToSTR(mvarUserLossValue)
                    Else
                        temp(k) = "Kv= " & ToSTR(mvarUserLossValue)
                    End If
                End If
            Case 1
                If mvarUserLossValue >= 0.0! Then
                    k = k + 1
                    PrintNum(k) = 102
                    temp(k) = "K= " & ToSTR(mvarUserLossValue)
                End If
            Case 2, 3, 5, 8
                k = k + 1
                PrintNum(k) = 102

                temp(k) = JUNCTION.PopupCommonString(LossType, PressureType, FlowType, PressureUnits, FlowUnits)

                k = k + 1
                PrintNum(k) = 105

                ' Curve-fit types 1 and -2 list the constants joined by the separator; with
                ' constants 1, 2 and 3 and a comma separator the line reads "Constants= 1,2,3",
                ' and with no constants it reads "Constants= Unspecified".
                If CurveFitType = 1 Or CurveFitType = -2 Then
                    If NumCurveFitConsts = 0 Then
                        temp(k) = "Constants= " & STRBlank
                    Else
                        temp(k) = "Constants= " & ToSTR(CurveFitConstant(0))
                        For i = 1 To NumCurveFitConsts - 1
                            temp(k) = temp(k) & STRSeparator & ToSTR(CurveFitConstant(i))
                        Next i
                    End If
                ElseIf CurveFitType = 2 Then
                    temp(k) = "Loss Data: X-Y Interpolated"
                End If
            Case Else
        End Select

        ' Loss types 0, 5, 7 and 8 show the restricted-area value labelled Xt whenever it is not
        ' negative; the FD, FL and diameter lines follow only in full mode, each under its own
        ' sign or units check.
        Select Case LossType
            Case 0, 5, 7, 8
                If mvarRestrictedArea >= 0.0! Then
                    k = k + 1
                    temp(k) = "Xt= " & ToSTR(mvarRestrictedArea)
                    PrintNum(k) = 109
                End If

                If TypeFlag = 2 Then
                    If FD >= 0.0! Then

                        k = k + 1
                        temp(k) = "FD= " & ToSTR(FD)
                        PrintNum(k) = 115
                    End If

                    If FL >= 0.0! Then
                        k = k + 1
                        temp(k) = "FL= " & ToSTR(FL)
                        PrintNum(k) = 116
                    End If


                    If UnitsExist(IDUnits) Then
                        k = k + 1
                        temp(k) = "Valve Diameter= " & ToSTR(ID) & " " & IDUnits
                        PrintNum(k) = 117
                    End If

                End If
        End Select


        ' The loss-multiplier line appears only in full mode and only when the multiplier set
        ' holds at least one data point.
        If TypeFlag = 2 Then
            If mvarLossMultipliers.NumDataPoints > 0 Then
                k = k + 1
                PrintNum(k) = 112
                temp(k) = "Losses Change with Diameter"
            End If
        End If


        ' A user-entered base area or diameter (types 2 and 3) is shown in both modes, while the
        ' pipe-derived types 0, 1, 4 and 5 reach this block only in full mode. In full mode a base
        ' area type outside 0 to 5 still counts a line but gives it no text.
        If mvarBaseAreaType = 2 Or mvarBaseAreaType = 3 Or TypeFlag = 2 Then
            k = k + 1
            PrintNum(k) = 110
            Select Case mvarBaseAreaType

                Case 2
                    temp(k) = "Base Area= " & ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits
                Case 3
                    temp(k) = "Base Diameter= " & ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits
                Case 0
                    If TypeFlag = 2 Then temp(k) = "Base Area= Upstream Pipe Area"
                Case 1
                    If TypeFlag = 2 Then temp(k) = "Base Area= Downstream Pipe Area"
                Case 4
                    If TypeFlag = 2 Then temp(k) = "Base Area= Upstream Pipe Area Reduced"
                Case 5
                    If TypeFlag = 2 Then temp(k) = "Base Area= Downstream Pipe Area Reduced"
            End Select

        End If


        ' With CdA units present the CdA line is shown in both modes; without them only loss type
        ' 1 in full mode gets a "CdA= Unspecified" line.
        If UnitsExist(RestrictedAreaUnits) Then
            k = k + 1
            temp(k) = "CdA= " & ToSTR(RestrictedArea) & " " & RestrictedAreaUnits.Trim
            PrintNum(k) = 109

        ElseIf TypeFlag = 2 Then
            Select Case LossType
                Case 1
                    k = k + 1
                    temp(k) = "CdA= " & STRBlank
                    PrintNum(k) = 109
            End Select
        End If


        ' When automated sizing is in use, flag 5 reads Sized, 3 reads Cost Used in Sizing, 2
        ' reads Cost Report Only and any other value reads None; the design-requirement count
        ' follows and names its constraint only when there is exactly one.
        If IsAutomatedSizingUsedAny() Then

            Select Case mvarOptimizeFlag
                Case 5
                    k = k + 1
                    PrintNum(k) = 111
                    temp(k) = "Sizing Level= Sized"
                Case 2, 3
                    k = k + 1
                    PrintNum(k) = 111
                    If mvarOptimizeFlag = 3 Then
                        temp(k) = "Sizing Level= Cost Used in Sizing"
                    Else
                        temp(k) = "Sizing Level= Cost Report Only"
                    End If
                Case Else
                    k = k + 1
                    PrintNum(k) = 111
                    temp(k) = "Sizing Level= None"
            End Select


            k = k + 1
            PrintNum(k) = 113
            temp(k) = "# Design Requirements= " & ToSTR(mvarNumConstraints)
            If NumConstraints = 1 Then
                temp(k) = temp(k) & " (" & mvarConstraintName(1) & ")"
            End If


        ElseIf Optimization.ShowFullCostInfo() Then
            Select Case mvarOptimizeFlag
                Case 2
                    k = k + 1
                    PrintNum(k) = 111
                    temp(k) = "Cost Report= Included"
                Case Else
                    k = k + 1
                    PrintNum(k) = 111
                    temp(k) = "Cost Report= Not Included"
            End Select
        End If

        ' Callers read the filled count from NumJctTypePopUpLines rather than from the array
        ' length, which is always 31.
        NumJctTypePopUpLines = k

        Return temp
    End Function


    ''' <summary>
    ''' Copies type-level settings only when the other junction is of JctType 21, reading them
    ''' through its JReliefValve. CopyLevel 6 copies just the pressure and flow types, curve-fit
    ''' data and reference density, then leaves early with LoadFlag restored and without
    ''' recalculating the base area. Any other level copies everything listed below, replacing the
    ''' constraint list, data sets and rate arrays. For any other junction type nothing is copied,
    ''' but CalcBaseArea still runs.
    ''' </summary>
    Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon, Optional ByRef CopyLevel As Integer = 0)
        Dim SaveLoadFlag As Boolean

        If EXE_Mode Then On Error Resume Next

        ' The caller's LoadFlag is saved so that both exit paths, the early CopyLevel 6 return and
        ' the normal end, can put it back.
        SaveLoadFlag = LoadFlag
        LoadFlag = True

        '/ Copy Type Level Info
        '/ -Copy All Properties
        '/ -Copy All RawDataSets

        If OtherJct.JctType = 21 Then
            With OtherJct.JReliefValve
                Dim i As Integer
                If CopyLevel = 6 Then
                    PressureType = .PressureType
                    PressureUnits = .PressureUnits
                    FlowType = .FlowType
                    FlowUnits = .FlowUnits
                    MaxGraphX = .MaxGraphX
                    CurveFitType = .CurveFitType
                    NumCurveFitConsts = .NumCurveFitConsts
                    ' NumCurveFitConsts is assigned first because it sets how many zero-based
                    ' constants the loop copies.
                    For i = 0 To NumCurveFitConsts - 1
                        mvarCurveFitConstant(i) = .CurveFitConstant(i)
                    Next i
                    RefDensityType = .RefDensityType
                    RefDensityUserValue = .RefDensityUserValue
                    RefDensityUserUnits = .RefDensityUserUnits
                    LoadFlag = SaveLoadFlag
                    Exit Sub
                Else                                 '/ Code For Full Copy (Excluding Links To Other Objects)
                    ValveType = .ValveType
                    LossType = .LossType
                    PressureType = .PressureType
                    PressureUnits = .PressureUnits
                    FlowType = .FlowType
                    FlowUnits = .FlowUnits
                    MaxGraphX = .MaxGraphX
                    FlowArea = .FlowArea
                    FlowAreaUnits = .FlowAreaUnits
                    CdADataSource = .CdADataSource
                    API526Designation = .API526Designation
                    CurveFitType = .CurveFitType
                    NumCurveFitConsts = .NumCurveFitConsts
                    For i = 0 To NumCurveFitConsts - 1
                        mvarCurveFitConstant(i) = .CurveFitConstant(i)
                    Next i
                    RefDensityType = .RefDensityType
                    RefDensityUserValue = .RefDensityUserValue
                    RefDensityUserUnits = .RefDensityUserUnits
                    ValveState = .ValveState
                    CrackPressureType = .CrackPressureType
                    CrackPressure = .CrackPressure
                    CrackPressureUnits = .CrackPressureUnits
                    BackPressure = .BackPressure
                    BackPressureUnits = .BackPressureUnits
                    RestrictedArea = .RestrictedArea
                    RestrictedAreaUnits = .RestrictedAreaUnits
                    FD = .FD
                    FL = .FL
                    ID = .ID
                    IDUnits = .IDUnits
                    LossValueUser = .LossValueUser
                    BaseAreaType = .BaseAreaType
                    BaseAreaValue = .BaseAreaValue
                    BaseAreaUnits = .BaseAreaUnits
                    '/ Copy LossMultiplier CRawDataSet Object
                    Call ClearAllLossMultipliers(False)
                    mvarLossMultipliers.CopyMeFrom(.LossMultipliers)
                    Call SetLossMultDiamUnitFactor()

                    Call ClearAllCvXtData(False)
                    mvarUserCvKv_XtInfo.CopyMeFrom(.mvarUserCvKv_XtInfo)

                    'NOTE: This code overwrites anything generated above relating to
                    '       mvarNumConstraints, mvarOptimizeFlag and ConstraintName
                    '       values.
                    CopyOptimizationData(OtherJct.JReliefValve)


                    PctDependentValues = .PctDependentValues
                    TransientSpecialCondition = .TransientSpecialCondition
                    Call ClearAllTransientData(0, False)
                    TransientData(0).CopyMeFrom(.TransientData(0))
                    Call ClearAllTransientData(1, False)
                    TransientData(1).CopyMeFrom(.TransientData(1))
                    OpeningType = .OpeningType
                    ClosingType = .ClosingType
                    Balanced = .Balanced
                    VariableDataType = .VariableDataType
                    OverPressure = .OverPressure
                    OverPressureUnits = .OverPressureUnits
                    BlowdownPressure = .BlowdownPressure
                    BlowdownPressureUnits = .BlowdownPressureUnits
                    PresetProfileType = .PresetProfileType
                    UseRemoteSensing = .UseRemoteSensing
                    RemotePipeNumber = .RemotePipeNumber
                    RemoteLocationType = .RemoteLocationType
                    UseSurgeAnticipation = .UseSurgeAnticipation
                    RemoteSetpointHigh = .RemoteSetpointHigh
                    RemoteSetpointHighUnits = .RemoteSetpointHighUnits
                    RemoteSetpointLow = .RemoteSetpointLow
                    RemoteSetpointLowUnits = .RemoteSetpointLowUnits
                    ' The four rate arrays are re-dimensioned to the copied count, discarding
                    ' their old contents, and then filled at indexes 1 to the count; index 0 is
                    ' not copied.
                    NumberofRateDataPoints = .NumberofRateDataPoints
                    ReDim FromRatePercent(NumberofRateDataPoints)
                    ReDim ToRatePercent(NumberofRateDataPoints)
                    ReDim MaxUserClosingRate(NumberofRateDataPoints)
                    ReDim MaxUserOpeningRate(NumberofRateDataPoints)
                    For i = 1 To .NumberofRateDataPoints
                        FromRatePercent(i) = .FromRatePercent(i)
                        ToRatePercent(i) = .ToRatePercent(i)
                        MaxUserClosingRate(i) = .MaxUserClosingRate(i)
                        MaxUserOpeningRate(i) = .MaxUserOpeningRate(i)
                    Next i
                    ApplyClosingRate = .ApplyClosingRate
                    ApplyOpeningRate = .ApplyOpeningRate
                    ApplyOpeningRate_SurgeAnticipationOnly = .ApplyOpeningRate_SurgeAnticipationOnly
                End If
            End With

        End If


        ' CalcBaseArea always runs with LoadFlag False, whatever the caller's state was, and the
        ' saved value is restored afterwards.
        LoadFlag = False

        Call CalcBaseArea()
        LoadFlag = SaveLoadFlag
    End Sub

    ''' <summary>
    ''' Replaces this valve's optimization settings with those of another relief valve: the
    ''' constraint list is cleared, the optimize flag copied, then each of the other valve's
    ''' constraints is added again in order 1 to its count. A count of zero leaves the list empty.
    ''' </summary>
    Public Sub CopyOptimizationData(ByRef OtherReliefVlv As CJctReliefValve)
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim numConstraintsToCopy As Integer
        Dim constraintName As String

        With OtherReliefVlv

            Call ClearConstraints()

            '/ Set all mval variable for optimization
            mvarOptimizeFlag = .OptimizeFlag

            numConstraintsToCopy = .NumConstraints

            For i = 1 To numConstraintsToCopy
                ' Each name is read through the other valve's default indexed member and
                ' registered with AddConstraint, so this valve's count grows by one per pass.
                constraintName = OtherReliefVlv(i)
                Call AddConstraint(constraintName)
            Next i

        End With

    End Sub    'CopyOptimizationData


    ''' <summary>
    ''' Valve types 1 and 3 need exactly two pipes whose numbers have opposite signs, so pipes 4 and
    ''' -7 give 1 + (-1) = 0 and pass while 4 and 7 give 2 and fail. Two zero pipe numbers would
    ''' also sum to zero, which is why a zero first pipe is rejected separately. Type 2 needs one
    ''' pipe with a positive number, and any other valve type passes unchecked.
    ''' </summary>
    Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
        Dim OK As Boolean
        OK = True
        If (ValveType = 1) Or (ValveType = 3) Then
            If Parent.NumberOfPipes <> 2 Then OK = False
            If (Math.Sign(Parent.PipeNumber(1)) + Math.Sign(Parent.PipeNumber(2))) <> 0 Then OK = False
            If Parent.PipeNumber(1) = 0 Then OK = False
        ElseIf (ValveType = 2) Then
            If Parent.NumberOfPipes <> 1 Then OK = False
            If Math.Sign(Parent.PipeNumber(1)) <= 0 Then OK = False
        End If
        ' The stored pipe count follows the parent's count whether or not the check passed.
        If Me.NumJctTypePipes <> Parent.NumberOfPipes Then Me.NumJctTypePipes = Parent.NumberOfPipes
        ' Each call appends a new property-definition entry with status 1 for pass and 0 for fail;
        ' the counter is not reset here, so repeated calls add repeated entries.
        mvarNumPropDefs += 1
        mvarPropDefString(mvarNumPropDefs) = "Pipe Connections"
        If OK Then
            mvarPropDefStatus(mvarNumPropDefs) = 1
        Else
            mvarPropDefStatus(mvarNumPropDefs) = 0
        End If
        Return OK
    End Function


End Class
