Option Strict Off
Option Explicit On

Partial Class CJctCommon

    ''' <summary>
    ''' Builds one comma-separated junction record; the field order below is the record layout
    ''' ParseData reads. It starts with type, number, application number and data version (the
    ''' layout CreateJctObject, GetObjTag and the scenario conversions rely on), then the common
    ''' data that CopyMeFrom copies, tagged blocks ended by -999, and last the type-specific data of
    ''' SpecificJunctionType.BuildJctTypeData. CustomJctDataOnly is handed on to the type data.
    ''' When OutputDependentDataOnly is True, display-only data (position, icon, labels,
    ''' visibility flags, notes and label font) is left out; such a record is only compared, never
    ''' parsed.
    ''' </summary>
    Public Function BuildData(Optional ByVal CustomJctDataOnly As Boolean = False, Optional ByVal OutputDependentDataOnly As Boolean = False) As String
        Dim mStr As New System.Text.StringBuilder
        Dim i As Integer
        Dim TempNotes As String

        If EXE_Mode Then On Error Resume Next

        mStr.Append(ToSTR(JctType))
        mStr.Append("," & ToSTR(Number))
        mStr.Append("," & ToSTR(CInt(GetAppNumber(""))))
        mStr.Append("," & ToSTR(CInt(SpecificJunctionType.JctTypeVerNum)))
        mStr.Append("," & If(Name, "").Trim)
        mStr.Append("," & ToSTR(NumberOfPipes))
        For i = 1 To NumberOfPipes
            mStr.Append("," & ToSTR(PipeNumber(i)))
        Next i
        If OutputDependentDataOnly = False Then
            mStr.Append("," & CDecimalWrite(ToSTR(CenterX)))
            mStr.Append("," & CDecimalWrite(ToSTR(CenterY)))
            mStr.Append("," & CDecimalWrite(ToSTR(ImageSize)))
            mStr.Append("," & ToSTR(IconRotation))
            mStr.Append("," & ToSTR(IconIndex))
        End If
        mStr.Append("," & CBooleanWrite(Defined))
        mStr.Append("," & CBooleanWrite(Locked))
        mStr.Append("," & CDecimalWrite(ToSTR(Elevation)))
        mStr.Append("," & CDecimalWrite(ToSTR(ElevationOut)))
        mStr.Append("," & If(ElevationUnits, "").Trim)
        mStr.Append("," & ToSTR(CInt(SecondElevationUsed)))
        mStr.Append("," & CDecimalWrite(ToSTR(XActual)))
        mStr.Append("," & CDecimalWrite(ToSTR(YActual)))
        mStr.Append("," & CDecimalWrite(ToSTR(ZActual)))
        mStr.Append("," & If(ActualXYZUnits, "").Trim)
        mStr.Append("," & CDecimalWrite(ToSTR(DesignFactor)))
        mStr.Append("," & ToSTR(InitialPressureType))
        mStr.Append("," & CDecimalWrite(ToSTR(InitialPressure)))
        mStr.Append("," & If(InitialPressureUnits, "").Trim)
        mStr.Append("," & CDecimalWrite(ToSTR(InitialTemperature)))
        mStr.Append("," & If(InitialTemperatureUnits, "").Trim)
        mStr.Append("," & ToSTR(NumInitialConcentrations))
        mStr.Append("," & If(CustomName, "").Trim)
        mStr.Append("," & If(RawDataFileName, "").Trim)
        mStr.Append("," & ToSTR(SpecialCondition))
        mStr.Append("," & ToSTR(ModelStatus))
        ' An empty closed-by marker is written as "None", as ParseData reads it.
        If String.IsNullOrEmpty(JctClosedBy) Then
            mStr.Append(",None")
        Else
            mStr.Append("," & JctClosedBy.Trim)
        End If
        If OutputDependentDataOnly = False Then
            mStr.Append("," & ToSTR(WorkspaceID))
            mStr.Append("," & CDecimalWrite(ToSTR(LabelX)))
            mStr.Append("," & CDecimalWrite(ToSTR(LabelY)))
            mStr.Append("," & CDecimalWrite(ToSTR(VRLabelX)))
            mStr.Append("," & CDecimalWrite(ToSTR(VRLabelY)))
            mStr.Append("," & ToSTR(ShowNameNum))
            mStr.Append("," & ToSTR(ShowOnWorkspace))
            mStr.Append("," & ToSTR(ShowInModelData))
            mStr.Append("," & ToSTR(ShowInOutput))
            mStr.Append("," & ToSTR(ShowOnVR))
            ' Notes are raw text behind their length, so they may hold the separator.
            TempNotes = If(Notes Is Nothing, "", Notes)
            mStr.Append("," & ToSTR(TempNotes.Length))
            mStr.Append("," & TempNotes)

            ' Tagged block 1: workspace label font and transient output.
            mStr.Append(",1")
            mStr.Append("," & CBooleanWrite(WSLabelDefaultLocation))
            mStr.Append("," & If(WSLabelFontname, ""))
            mStr.Append("," & CDecimalWrite(ToSTR(WSLabelFontSize)))
            mStr.Append("," & ToSTR(WSLabelFontBold))
            mStr.Append("," & ToSTR(WSLabelFontItalic))
            mStr.Append("," & ToSTR(WSLabelColor.ToArgb))
            mStr.Append("," & ToSTR(TransientOutput))
        End If

        ' Tagged block 2: design alerts as count, then set ID, version and object type of each.
        mStr.Append(",2")
        mStr.Append("," & ToSTR(NumDesignAlerts))
        For i = 1 To NumDesignAlerts
            mStr.Append("," & ToSTR(DesignAlertSetID(i)))
            mStr.Append("," & ToSTR(DesignAlertVersion(i)))
            mStr.Append("," & ToSTR(DesignAlertObjType(i)))
        Next i
        mStr.Append(",-999")

        ' The type data starts with its own separator.
        mStr.Append(SpecificJunctionType.BuildJctTypeData(CustomJctDataOnly))

        Return mStr.ToString
    End Function

    ''' <summary>
    ''' Reads a junction record built by BuildData into this junction, whose type CreateJctObject
    ''' (or InitializeJctType) has already set. CommonJctDataOnly stops after the common data.
    ''' OrigJctType is the type stored in the file when the caller knows it (-1: read it from the
    ''' record); the type-specific data is read only when it matches the current type.
    ''' </summary>
    Public Sub ParseData(ByRef DataString As String, Optional ByRef CommonJctDataOnly As Boolean = False, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef OrigFileVer As Single = 0, Optional ByRef OrigJctType As Integer = -1)
        Dim IPos As Integer
        Dim SepType As Integer = 0
        Dim ErrFlag As Integer = 0
        Dim n As Integer
        Dim NumPipesRead As Integer
        Dim IntValue As Integer
        Dim SingleValue As Single
        Dim DoubleValue As Double
        Dim BoolValue As Boolean
        Dim TempStr As String = ""
        Dim FileJctType As Integer
        Dim DataID As Integer
        Dim AlertID, AlertVersion, AlertObjType As Integer
        Dim ElevationValue, ElevationOutValue As Single

        If EXE_Mode Then On Error Resume Next

        ' Setters that call back into updates are held off until the record is read.
        SetLoadFlagForObj(-1)

        ' The record is positional; IPos is a 1-based cursor each Get call moves past one field.
        IPos = 1

        GetIntegerData(DataString, IPos, SepType, FileJctType, ErrFlag)
        If OrigJctType < 0 Then OrigJctType = FileJctType

        GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
        Number = IntValue

        GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
        JctDataAppNum = IntValue

        GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
        JctDataVersion = IntValue

        GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
        Name = TempStr

        ' Connected pipes. A temporary object keeps a placeholder pipe 0 and its type's count.
        If Not ThisIsATempObj Then
            RemoveAllPipes()
        Else
            If Not SpecificJunctionType Is Nothing Then
                AddPipe(0, 0, True)
                SpecificJunctionType.NumJctTypePipes = 0
            End If
        End If
        GetIntegerData(DataString, IPos, SepType, NumPipesRead, ErrFlag)
        For n = 1 To NumPipesRead
            GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
            If ThisIsATempObj = False Then
                AddPipe(IntValue, 0, False)
            Else
                AddPipe(IntValue, 0, True)
                If Not SpecificJunctionType Is Nothing Then
                    SpecificJunctionType.NumJctTypePipes = NumPipesRead
                End If
            End If
        Next n

        GetSingleData(DataString, IPos, SepType, SingleValue, ErrFlag)
        CenterX = SingleValue
        GetSingleData(DataString, IPos, SepType, SingleValue, ErrFlag)
        CenterY = SingleValue
        GetSingleData(DataString, IPos, SepType, SingleValue, ErrFlag)
        ImageSize = SingleValue
        GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
        IconRotation = IntValue
        GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
        IconIndex = IntValue
        ' An icon stored for another type gives way to this type's default icon.
        If JctType <> OrigJctType Then
            IconIndex = ToolboxData(JctType).UserDefaultIcon
            IconRotation = 0
        End If

        GetBooleanData(DataString, IPos, SepType, BoolValue, ErrFlag)
        Defined = BoolValue
        GetBooleanData(DataString, IPos, SepType, BoolValue, ErrFlag)
        Locked = BoolValue

        ' Units go in before the elevations and again after them, as the elevation setters
        ' convert with the units they find.
        GetSingleData(DataString, IPos, SepType, ElevationValue, ErrFlag)
        GetSingleData(DataString, IPos, SepType, ElevationOutValue, ErrFlag)
        GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
        ElevationUnits = TempStr
        GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
        SecondElevationUsed = IntValue
        Elevation = ElevationValue
        ElevationOut = ElevationOutValue
        ElevationUnits = TempStr

        GetSingleData(DataString, IPos, SepType, SingleValue, ErrFlag)
        XActual = SingleValue
        GetSingleData(DataString, IPos, SepType, SingleValue, ErrFlag)
        YActual = SingleValue
        GetSingleData(DataString, IPos, SepType, SingleValue, ErrFlag)
        ZActual = SingleValue
        GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
        ActualXYZUnits = TempStr
        GetSingleData(DataString, IPos, SepType, SingleValue, ErrFlag)
        DesignFactor = SingleValue

        GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
        InitialPressureType = IntValue
        GetDoubleData(DataString, IPos, SepType, DoubleValue, ErrFlag)
        InitialPressure = DoubleValue
        GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
        InitialPressureUnits = TempStr
        GetDoubleData(DataString, IPos, SepType, DoubleValue, ErrFlag)
        InitialTemperature = DoubleValue
        GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
        InitialTemperatureUnits = TempStr
        GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
        NumInitialConcentrations = IntValue

        GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
        CustomName = TempStr
        GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
        RawDataFileName = TempStr

        GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
        SpecialCondition = IntValue
        GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
        ModelStatus = IntValue
        GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
        ' The literal "None" is stored as an empty string.
        JctClosedBy = If(TempStr = "None", "", TempStr)

        GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
        WorkspaceID = IntValue
        GetSingleData(DataString, IPos, SepType, SingleValue, ErrFlag)
        LabelX = SingleValue
        GetSingleData(DataString, IPos, SepType, SingleValue, ErrFlag)
        LabelY = SingleValue
        GetSingleData(DataString, IPos, SepType, SingleValue, ErrFlag)
        VRLabelX = SingleValue
        GetSingleData(DataString, IPos, SepType, SingleValue, ErrFlag)
        VRLabelY = SingleValue

        GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
        ShowNameNum = IntValue
        GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
        ShowOnWorkspace = IntValue
        GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
        ShowInModelData = IntValue
        GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
        ShowInOutput = IntValue
        GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
        ShowOnVR = IntValue

        ' Notes: exactly the given number of characters, then the separator after them.
        GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
        If IntValue > 0 And (IPos + IntValue - 1) <= DataString.Length() Then
            Notes = DataString.Substring(IPos - 1, IntValue)
            IPos = IPos + IntValue + 1
        Else
            Notes = ""
            IPos = IPos + 1
        End If

        ' Tagged blocks until -999 or a failed read.
        GetIntegerData(DataString, IPos, SepType, DataID, ErrFlag)
        If ErrFlag <> 0 Then DataID = -999
        While DataID <> -999
            Select Case DataID
                Case 1
                    GetBooleanData(DataString, IPos, SepType, BoolValue, ErrFlag)
                    WSLabelDefaultLocation = BoolValue
                    GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
                    WSLabelFontname = TempStr
                    GetSingleData(DataString, IPos, SepType, SingleValue, ErrFlag)
                    WSLabelFontSize = SingleValue
                    GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
                    WSLabelFontBold = IntValue
                    GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
                    WSLabelFontItalic = IntValue
                    ' An empty or numeric font name resets the label font to the defaults.
                    If EmptyString(WSLabelFontname) Or IsNumeric(WSLabelFontname) Then
                        WSLabelFontname = ""
                        WSLabelFontSize = -1
                        WSLabelFontBold = -1
                        WSLabelFontItalic = -1
                    End If
                    GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
                    WSLabelColor = System.Drawing.Color.FromArgb(IntValue)
                    GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
                    TransientOutput = IntValue
                Case 2
                    ClearAllDesignAlerts()
                    GetIntegerData(DataString, IPos, SepType, IntValue, ErrFlag)
                    For n = 1 To IntValue
                        GetIntegerData(DataString, IPos, SepType, AlertID, ErrFlag)
                        GetIntegerData(DataString, IPos, SepType, AlertVersion, ErrFlag)
                        GetIntegerData(DataString, IPos, SepType, AlertObjType, ErrFlag)
                        AddDesignAlert(AlertID, AlertVersion, AlertObjType)
                    Next n
            End Select
            GetIntegerData(DataString, IPos, SepType, DataID, ErrFlag)
            If ErrFlag <> 0 Then DataID = -999
        End While
        ErrFlag = 0

        ' Type-specific data, read with the data version stored in the record; the junction then
        ' carries this application's number and its type's current version.
        If Not CommonJctDataOnly Then
            If JctType = OrigJctType Then
                SpecificJunctionType.ParseJctTypeData(DataString, IPos, SepType, False, JctDataVersion, ErrFlag, OrigFileAppNum, OrigFileVer)
            End If
            JctDataAppNum = GetAppNumber("")
            JctDataVersion = CInt(SpecificJunctionType.JctTypeVerNum)
        End If

        ' The scenario the data belongs to is the current one.
        ScenarioName = COMPDATA.ScenarioMgr.CurrentPathName

        SetLoadFlagForObj(0)

    End Sub

End Class
