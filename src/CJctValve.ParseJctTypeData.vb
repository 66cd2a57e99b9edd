' Restores a valve junction's settings from a delimited data string and answers lookups against
' its open-percent table. The parser reads fields in a fixed order, with every READMOD call
' advancing the shared IPos cursor. It remaps legacy fields by DataStringVersion and origin
' application, then recalculates the base area. The two CV lookups filter the open-percent data
' set to usable rows and interpolate or extrapolate along its CV column. The clear routines reset
' the loss-multiplier and open-percent data sets, and the parser relies on that reset before it
' refills them.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Collections.Generic

Partial Friend Class CJctValve

	'Arrays of attribs used to define events
    '''''End of JUNCTION.CLS code

    ''''End of CValve code

    ' ''''Custom Valve compatible code from CValve
    ' ''''End of CValve code

#Region "Properties"

#End Region

    ''' <summary>
    ''' Returns a fixed section header string; no state is read or changed.
    ''' </summary>
    Public Function GetCustomHeader() As String
        GetCustomHeader = "[Valve List]"
    End Function

    ''' <summary>
    ''' Each READMOD reader consumes one field and moves IPos past it, so the reads must match the
    ''' writer's order exactly, and one added or dropped read shifts every later field. ErrFlag is
    ''' threaded through all readers. When CustomJctDataOnly is True, the optimization, constraint,
    ''' cost and transient blocks are skipped, so the string must not contain them.
    ''' </summary>
    Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As GlobalMod.appNumbers = GlobalMod.appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0)
        ' In EXE_Mode, run-time errors are suppressed, so a bad field leaves the target unchanged
        ' and parsing carries on instead of aborting the load.
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If

        ' The caller's LoadFlag is kept and LoadFlag is held True while fields are assigned; the
        ' end of the method drops it to False for CalcBaseArea, then restores the saved value.
        Dim OldLoadFlag As Boolean = LoadFlag
        LoadFlag = True

        Dim i, j, NumConstraints As Integer
        Dim ResetUnits As Boolean = False
        Dim iTemp As Integer
        Dim sngTemp As Single
        Dim strTemp As String

        READMOD.GetIntegerData(DataString, IPos, SepType, mvarExitType, ErrFlag)
        READMOD.GetIntegerData(DataString, IPos, SepType, iTemp, ErrFlag)
        LossType = iTemp
        READMOD.GetIntegerData(DataString, IPos, SepType, PressureType, ErrFlag)
        READMOD.GetStringData(DataString, IPos, SepType, PressureUnits, ErrFlag, True)
        ' A PressureType of 0 marks the pressure/flow curve as unset. The reset is deferred until
        ' every field is read, because the curve fields still have to be consumed from the string.
        If PressureType = 0 Then
            ResetUnits = True
        End If
        READMOD.GetIntegerData(DataString, IPos, SepType, FlowType, ErrFlag)
        READMOD.GetStringData(DataString, IPos, SepType, FlowUnits, ErrFlag, True)
        READMOD.GetSingleData(DataString, IPos, SepType, MaxGraphX, ErrFlag)
        READMOD.GetIntegerData(DataString, IPos, SepType, CurveFitType, ErrFlag)
        READMOD.GetIntegerData(DataString, IPos, SepType, NumCurveFitConsts, ErrFlag)
        ' The count read just before sets how many constants follow; a count of 0 or less reads
        ' none.
        For j = 0 To NumCurveFitConsts - 1
            READMOD.GetSingleData(DataString, IPos, SepType, mvarCurveFitConstant(j), ErrFlag)
        Next j
        READMOD.GetIntegerData(DataString, IPos, SepType, BackPressureType, ErrFlag)
        READMOD.GetSingleData(DataString, IPos, SepType, BackPressure, ErrFlag)
        READMOD.GetStringData(DataString, IPos, SepType, BackPressureUnits, ErrFlag, True)
        ' Whatever back-pressure type was stored, it is forced to 1 here; the read above still has
        ' to happen so IPos moves on. If units are present but not in family 6, the value becomes
        ' 0 and the units "None".
        BackPressureType = 1
        If CommonStrings.UnitsExist(BackPressureUnits) Then
            If Not UNITS.IsUnitsInFamily(6, BackPressureUnits) Then
                BackPressure = 0
                BackPressureUnits = "None"
            End If
        End If
        READMOD.GetSingleData(DataString, IPos, SepType, BackTemperature, ErrFlag)
        READMOD.GetStringData(DataString, IPos, SepType, BackTemperatureUnits, ErrFlag, True)
        READMOD.GetSingleData(DataString, IPos, SepType, sngTemp, ErrFlag)
        RestrictedArea = sngTemp
        READMOD.GetStringData(DataString, IPos, SepType, strTemp, ErrFlag, True)
        RestrictedAreaUnits = strTemp
        READMOD.GetSingleData(DataString, IPos, SepType, sngTemp, ErrFlag)
        LossValueUser = sngTemp
        ' For the origin application at ConvertFromVer 2 with LossType 0 or 1, the first curve
        ' constant is moved into mvarUserLossValue and the constant is cleared.
        If OrigFileAppNum = GlobalMod.appNumbers.appNumberArrow And ConvertFromVer = 2 And LossType < 2 Then
            mvarUserLossValue = mvarCurveFitConstant(0)
            mvarCurveFitConstant(0) = 0
        End If
        READMOD.GetIntegerData(DataString, IPos, SepType, iTemp, ErrFlag)
        BaseAreaType = iTemp
        READMOD.GetSingleData(DataString, IPos, SepType, sngTemp, ErrFlag)
        BaseAreaValue = sngTemp
        READMOD.GetStringData(DataString, IPos, SepType, strTemp, ErrFlag, True)
        BaseAreaUnits = strTemp
        READMOD.GetIntegerData(DataString, IPos, SepType, SpecialLossType, ErrFlag)
        ' Any valve with SpecialLossType above 0 turns on the global SpecialValveCurve flag;
        ' nothing here turns it off.
        If SpecialLossType > 0 And Not GlobalMod.SpecialValveCurve Then
            GlobalMod.SpecialValveCurve = True
        End If
        READMOD.GetIntegerData(DataString, IPos, SepType, ValveSource, ErrFlag)
        READMOD.GetIntegerData(DataString, IPos, SepType, AddLossID, ErrFlag)
        ' For version 1 or earlier, a handbook-sourced ID is translated by GetIDFromF5AddLossIndex
        ' and the parent junction's CustomName is reset. Any other source is turned into a user
        ' source with no ID.
        If DataStringVersion <= 1 And ValveSource = GlobalMod.valveSourceEnum.valveSourceHandbook Then
            AddLossID = JUNCTION.GetIDFromF5AddLossIndex(AddLossID)
            If ParentJctIndex > 0 Then
                GlobalMod.JctObj(ParentJctIndex).CustomName = "None"
            End If
        ElseIf DataStringVersion <= 1 Then
            ValveSource = GlobalMod.valveSourceEnum.valveSourceUser
            AddLossID = 0
        End If
        ' A positive ID must resolve to an index in AddLossMgr. An unresolved ID, where the index
        ' is 0, falls back to a user source, so the valve never keeps an ID with no matching
        ' index.
        If AddLossID > 0 Then
            AddLossIndex = COMPDATA.AddLossMgr.GetAddLossIndex(AddLossID)
            If AddLossIndex = 0 Then
                ValveSource = GlobalMod.valveSourceEnum.valveSourceUser
                AddLossID = 0
            End If
        Else
            AddLossIndex = 0
        End If
        ' The multiplier set is emptied before parsing so rows from an earlier load can't survive.
        ' The diameter unit factor is set only after the new rows are in place.
        ClearAllLossMultipliers(False)
        mvarLossMultipliers.ParseDataSetData(DataString, IPos, True)
        SetLossMultDiamUnitFactor()

        If Not CustomJctDataOnly Then
            READMOD.GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
            READMOD.GetIntegerData(DataString, IPos, SepType, NumConstraints, ErrFlag)
            ' Constraints are numbered from 1, one string each; a count of 0 reads none.
            For j = 1 To NumConstraints
                READMOD.GetStringData(DataString, IPos, SepType, strTemp, ErrFlag, True)
                strTemp = CommonStrings.AddFluidComma(strTemp, True)
                AddConstraint(strTemp)
            Next j
            READMOD.GetStringData(DataString, IPos, SepType, strTemp, ErrFlag, True)
            JctCostDBDesc = CommonStrings.AddFluidComma(strTemp, True)
        End If

        ' Older strings from the origin application carry FD, FL, ID and IDUnits here. Version 2
        ' and later carry them after the open-percent table instead, so exactly one of the two
        ' blocks can match a given string.
        If OrigFileAppNum = GlobalMod.appNumbers.appNumberArrow And DataStringVersion < 2 Then
            READMOD.GetSingleData(DataString, IPos, SepType, FD, ErrFlag)
            READMOD.GetSingleData(DataString, IPos, SepType, FL, ErrFlag)
            READMOD.GetSingleData(DataString, IPos, SepType, sngTemp, ErrFlag)
            ID = sngTemp
            strTemp = "None"
            READMOD.GetStringData(DataString, IPos, SepType, strTemp, ErrFlag, True)
            IDUnits = strTemp
        End If

        If Not CustomJctDataOnly Then
            READMOD.GetIntegerData(DataString, IPos, SepType, PctDependentValues, ErrFlag)
            READMOD.GetIntegerData(DataString, IPos, SepType, TransientSpecialCondition, ErrFlag)
            READMOD.GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(0), ErrFlag)
            READMOD.GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(1), ErrFlag)
            READMOD.GetIntegerData(DataString, IPos, SepType, AbsoluteTime, ErrFlag)
            ' There are two event slots, indexes 0 and 1, each read as eight fields in this fixed
            ' order.
            For i = 0 To 1
                READMOD.GetIntegerData(DataString, IPos, SepType, mvarEventParameter(i), ErrFlag)
                READMOD.GetIntegerData(DataString, IPos, SepType, mvarEventOperator(i), ErrFlag)
                READMOD.GetSingleData(DataString, IPos, SepType, mvarEventValue(i), ErrFlag)
                READMOD.GetStringData(DataString, IPos, SepType, mvarEventValueUnits(i), ErrFlag, True)
                READMOD.GetIntegerData(DataString, IPos, SepType, mvarEventFirstLocation(i), ErrFlag)
                READMOD.GetIntegerData(DataString, IPos, SepType, mvarEventFirstObject(i), ErrFlag)
                READMOD.GetIntegerData(DataString, IPos, SepType, mvarEventSecondLocation(i), ErrFlag)
                READMOD.GetIntegerData(DataString, IPos, SepType, mvarEventSecondObject(i), ErrFlag)
            Next i
            ' Each transient set is cleared before its rows are parsed in, so nothing carries over
            ' between loads.
            ClearAllTransientData(0, False, 1)
            mvarTransientData(0).ParseDataSetData(DataString, IPos, True)
            ClearAllTransientData(1, False, 1)
            mvarTransientData(1).ParseDataSetData(DataString, IPos, True)
        End If

        ' CvKvFromTable and PctOpen come just before the open-percent table. That table is reset
        ' to three Y groups before its rows are parsed.
        READMOD.GetIntegerData(DataString, IPos, SepType, CvKvFromTable, ErrFlag)
        READMOD.GetSingleData(DataString, IPos, SepType, PctOpen, ErrFlag)
        ClearAllOpenPctData(False)
        mvarOpenPctInfo.ParseDataSetData(DataString, IPos, True)

        If DataStringVersion >= 2 Then
            READMOD.GetSingleData(DataString, IPos, SepType, FD, ErrFlag)
            READMOD.GetSingleData(DataString, IPos, SepType, FL, ErrFlag)
            READMOD.GetSingleData(DataString, IPos, SepType, sngTemp, ErrFlag)
            ID = sngTemp
            strTemp = "None"
            READMOD.GetStringData(DataString, IPos, SepType, strTemp, ErrFlag, True)
            IDUnits = strTemp
        End If

        ' For origin-application strings at version 2 or lower with LossType 0, no XT field is
        ' read. The value read earlier into RestrictedArea is treated as XT instead, and
        ' RestrictedArea is zeroed.
        If OrigFileAppNum = GlobalMod.appNumbers.appNumberArrow And DataStringVersion <= 2 And LossType = 0 Then
            XTUser = RestrictedArea
            RestrictedArea = 0
        Else
            READMOD.GetSingleData(DataString, IPos, SepType, sngTemp, ErrFlag)
            XTUser = sngTemp
        End If

        ' The field is set to False before the read; a True value also raises the global
        ' GroveFlexFlo flag, which this method never lowers.
        GroveFlexflowUsed = False
        READMOD.GetBooleanData(DataString, IPos, SepType, GroveFlexflowUsed, ErrFlag)
        If GroveFlexflowUsed Then
            GlobalMod.GroveFlexFlo = True
        End If

        READMOD.GetBooleanData(DataString, IPos, SepType, UseRedPortLoss, ErrFlag)
        READMOD.GetIntegerData(DataString, IPos, SepType, RedPortType, ErrFlag)
        READMOD.GetSingleData(DataString, IPos, SepType, PortDia, ErrFlag)
        READMOD.GetSingleData(DataString, IPos, SepType, InletAngle, ErrFlag)
        READMOD.GetSingleData(DataString, IPos, SepType, OutletAngle, ErrFlag)
        READMOD.GetStringData(DataString, IPos, SepType, RedPortUnits, ErrFlag, True)
        READMOD.GetBooleanData(DataString, IPos, SepType, AngleSame, ErrFlag)

        ' The reference-density type, value and units are taken only while ErrFlag is still 0
        ' after the type read. Otherwise RefDensityType keeps its previous value and the value and
        ' units are not read.
        READMOD.GetIntegerData(DataString, IPos, SepType, iTemp, ErrFlag)
        If ErrFlag = 0 Then
            RefDensityType = iTemp
            READMOD.GetSingleData(DataString, IPos, SepType, RefDensityUserValue, ErrFlag)
            READMOD.GetStringData(DataString, IPos, SepType, RefDensityUserUnits, ErrFlag, True)
        End If

        READMOD.GetIntegerData(DataString, IPos, SepType, Darby3KLossType, ErrFlag)
        READMOD.GetSingleData(DataString, IPos, SepType, sngTemp, ErrFlag)
        mvarUserLossValue2 = sngTemp
        READMOD.GetSingleData(DataString, IPos, SepType, sngTemp, ErrFlag)
        mvarUserLossValue3 = sngTemp
        READMOD.GetIntegerData(DataString, IPos, SepType, EquivLengthLossType, ErrFlag)
        READMOD.GetIntegerData(DataString, IPos, SepType, OpenPctProfile, ErrFlag)
        READMOD.GetIntegerData(DataString, IPos, SepType, XtSource, ErrFlag)

        If ResetUnits Then
            PressureType = 1
            PressureUnits = "None"
            FlowType = 1
            FlowUnits = "None"
            For j = 0 To NumCurveFitConsts - 1
                mvarCurveFitConstant(j) = 0
            Next j
        End If

        ' Legacy loss types are remapped once all fields are read. Type 2 becomes 0 with a zero
        ' user loss, and the parent junction is marked not defined. Type 6 becomes 0 with
        ' CvKvFromTable set to 1.
        If LossType = 2 Then
            LossType = 0
            LossValueUser = 0
            If ParentJctIndex > 0 Then
                GlobalMod.JctObj(ParentJctIndex).Defined = False
            End If
        ElseIf LossType = 6 Then
            LossType = 0
            CvKvFromTable = 1
        End If

        ' CalcBaseArea runs with LoadFlag False, after all area inputs are loaded; the caller's
        ' LoadFlag is then put back.
        LoadFlag = False
        CalcBaseArea()
        LoadFlag = OldLoadFlag
    End Sub

    ''' <summary>
    ''' Returns True only for loss types 0 and 7 with CvKvFromTable equal to 1. For example, type 7
    ''' with CvKvFromTable 0 gives False, and type 3 always gives False.
    ''' </summary>
    Public Function DoesJctUseOpenPctTable() As Boolean
        Select Case mvarLossType
            Case 0, 7
                If CvKvFromTable = 1 Then
                    DoesJctUseOpenPctTable = True
                Else
                    DoesJctUseOpenPctTable = False
                End If
            Case Else
                DoesJctUseOpenPctTable = False
        End Select
    End Function

    ''' <summary>
    ''' Maps a CV to open percent using Y group 1 as CV and X as percent. GetSpecialOutputFlags(3,
    ''' False) is returned whenever no value can be produced. That happens when fewer than two rows
    ''' are usable, or when LocalCV is below the GetSpecialOutputFlags(0, True) threshold.
    ''' </summary>
    Public Function GetOpenPctFromCV(ByRef LocalCV As Single) As Single
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If

        Dim NumPts As Integer
        Dim i, iLow, iHigh As Integer
        Dim CVArray() As Single, PctArray() As Single

        If mvarOpenPctInfo.NumValidYDataPoints(1) < 2 Then
            GetOpenPctFromCV = COMMON.GetSpecialOutputFlags(3, False)
            Exit Function
        End If

        If LocalCV < COMMON.GetSpecialOutputFlags(0, True) Then
            GetOpenPctFromCV = COMMON.GetSpecialOutputFlags(3, False)
            Exit Function
        End If

        With mvarOpenPctInfo
            NumPts = 0
            ' Arrays are sized to NumDataPoints and filled from index 1, leaving index 0 unused. A
            ' row is kept only when both its CV and its percent exceed the threshold, so NumPts
            ' can be smaller than NumDataPoints.
            ReDim CVArray(.NumDataPoints)
            ReDim PctArray(.NumDataPoints)
            For i = 1 To .NumDataPoints
                If .YValue(i, 1) > COMMON.GetSpecialOutputFlags(0, True) And .XValue(i) > COMMON.GetSpecialOutputFlags(0, True) Then
                    NumPts = NumPts + 1
                    CVArray(NumPts) = .YValue(i, 1)
                    PctArray(NumPts) = .XValue(i)
                End If
            Next i
        End With

        If NumPts < 2 Then
            GetOpenPctFromCV = COMMON.GetSpecialOutputFlags(3, False)
            Exit Function
        End If

        ' A LocalCV that NearRealNumbers (tolerance 0.99999) matches to the first or last kept CV
        ' returns that end's percent directly, without interpolating.
        If CommonNumbers.NearRealNumbers(LocalCV, CVArray(1), 0.99999) Then
            GetOpenPctFromCV = PctArray(1)
            Exit Function
        End If

        If CommonNumbers.NearRealNumbers(LocalCV, CVArray(NumPts), 0.99999) Then
            GetOpenPctFromCV = PctArray(NumPts)
            Exit Function
        End If

        ' Below the first kept CV, the first two points are used to extrapolate; above the last,
        ' the last two are used. Otherwise the first CV greater than LocalCV closes the bracket,
        ' which assumes CVs rise row by row. For example, with CVs 10, 20, 40 and LocalCV 30, the
        ' loop stops at i=3, giving iLow 2 and iHigh 3.
        If LocalCV < CVArray(1) Then
            iLow = 1
            iHigh = 2
        ElseIf LocalCV > CVArray(NumPts) Then
            iLow = NumPts - 1
            iHigh = NumPts
        Else
            iLow = -1
            For i = 2 To NumPts
                If LocalCV < CVArray(i) Then
                    iLow = i - 1
                    iHigh = i
                    Exit For
                End If
            Next i
        End If

        ' iLow stays -1 only when the middle search finds no kept CV above LocalCV, for example
        ' when CVs are not ascending; the no-value result is returned then.
        If iLow < 1 Then
            GetOpenPctFromCV = COMMON.GetSpecialOutputFlags(3, False)
            Exit Function
        End If

        GetOpenPctFromCV = CommonNumbers.Interpolate_Y(LocalCV, CVArray(iLow), CVArray(iHigh), PctArray(iLow), PctArray(iHigh))
    End Function

    ''' <summary>
    ''' Uses the same filtering, end matching and bracketing as GetOpenPctFromCV, but maps CV (Y
    ''' group 1) to area (Y group 2). The X column is ignored, and a row counts only when both its
    ''' CV and its area exceed the threshold.
    ''' </summary>
    Public Function GetAreaFromCV(ByRef LocalCV As Single) As Single
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If

        Dim NumPts As Integer
        Dim i, iLow, iHigh As Integer
        Dim AreaArray() As Single, CVArray() As Single

        If mvarOpenPctInfo.NumValidYDataPoints(1) < 2 Then
            GetAreaFromCV = COMMON.GetSpecialOutputFlags(3, False)
            Exit Function
        End If

        If LocalCV < COMMON.GetSpecialOutputFlags(0, True) Then
            GetAreaFromCV = COMMON.GetSpecialOutputFlags(3, False)
            Exit Function
        End If

        With mvarOpenPctInfo
            NumPts = 0
            ReDim CVArray(.NumDataPoints)
            ReDim AreaArray(.NumDataPoints)
            For i = 1 To .NumDataPoints
                If .YValue(i, 1) > COMMON.GetSpecialOutputFlags(0, True) And .YValue(i, 2) > COMMON.GetSpecialOutputFlags(0, True) Then
                    NumPts = NumPts + 1
                    CVArray(NumPts) = .YValue(i, 1)
                    AreaArray(NumPts) = .YValue(i, 2)
                End If
            Next i
        End With

        If NumPts < 2 Then
            GetAreaFromCV = COMMON.GetSpecialOutputFlags(3, False)
            Exit Function
        End If

        If CommonNumbers.NearRealNumbers(LocalCV, CVArray(1), 0.99999) Then
            GetAreaFromCV = AreaArray(1)
            Exit Function
        End If

        If CommonNumbers.NearRealNumbers(LocalCV, CVArray(NumPts), 0.99999) Then
            GetAreaFromCV = AreaArray(NumPts)
            Exit Function
        End If

        If LocalCV < CVArray(1) Then
            iLow = 1
            iHigh = 2
        ElseIf LocalCV > CVArray(NumPts) Then
            iLow = NumPts - 1
            iHigh = NumPts
        Else
            iLow = -1
            For i = 2 To NumPts
                If LocalCV < CVArray(i) Then
                    iLow = i - 1
                    iHigh = i
                    Exit For
                End If
            Next i
        End If

        If iLow < 1 Then
            GetAreaFromCV = COMMON.GetSpecialOutputFlags(3, False)
            Exit Function
        End If

        GetAreaFromCV = CommonNumbers.Interpolate_Y(LocalCV, CVArray(iLow), CVArray(iHigh), AreaArray(iLow), AreaArray(iHigh))
    End Function

    ''' <summary>
    ''' When TerminateObject is True, the table object is released. Otherwise it is emptied and
    ''' reshaped to three Y groups with all units "None", which is the state ParseDataSetData is
    ''' given during loading.
    ''' </summary>
    Public Sub ClearAllOpenPctData(Optional ByRef TerminateObject As Boolean = False)
        If TerminateObject Then
            mvarOpenPctInfo = Nothing
        Else
            With mvarOpenPctInfo
                .ClearAllXYData()
                .ResetNumYGroups(3)
                .XUnits = "None"
                .YUnits(1) = "None"
                .YUnits(2) = "None"
                .YUnits(3) = "None"
            End With
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern with eight Y groups. In either branch the loss and CdA multiplier
    ''' values go back to 1, even when the object is released.
    ''' </summary>
    Public Sub ClearAllLossMultipliers(Optional ByRef TerminateObject As Boolean = False)
        If TerminateObject Then
            mvarLossMultipliers = Nothing
        Else
            With mvarLossMultipliers
                .ClearAllXYData()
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

    Public Sub TransferNonCustomJctType(ByRef CustJct As CCustomJct)
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
    End Sub

End Class
