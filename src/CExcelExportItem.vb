''' <summary>
''' Holds the settings for one Excel export item, such as its source object, parameter, units, sheet
''' and cell range, header, units and comment flags, and time window. An item can be built empty,
''' copied from another item through CopyMeFrom, turned into one comma-separated line by BuildData,
''' and rebuilt from such a line by ParseData. BuildData and ParseData use the same sixteen-field
''' order, so a line written by one can be read by the other. Four properties are copied but never
''' serialized, so they do not survive a save and parse.
''' </summary>
Friend Class CExcelExportItem
    ' "Friend" makes this class available only to this application (and
    'not other objects that may be put together in VBA for internal use.
    Friend Sub New()
        'This vsrsion of the constructor is called when no parameter
        'is defined in the ctor call
        GraphListName = "None"
    End Sub

    ''' <summary>
    ''' Delegates to CopyMeFrom, so both ways of duplicating an item share one field list.
    ''' </summary>
    Friend Sub New(ByVal CopyFrom As CExcelExportItem)
        'This version of the constructor is called when the TEE item to be
        'copied is defined in the ctor call
        CopyMeFrom(CopyFrom)
    End Sub
    ''' <summary>
    ''' Overwrites all twenty properties, including the four that BuildData never writes:
    ''' ApplyToExport, ObjectText, UnitKey and CommentsString. A copy therefore keeps state that a
    ''' BuildData/ParseData round trip would lose. Any property added to the class must also be
    ''' added here. CopyFrom must not be Nothing, because its first member access would fail.
    ''' </summary>
    Friend Sub CopyMeFrom(ByVal CopyFrom As CExcelExportItem)
        ApplyToExport = CopyFrom.ApplyToExport
        ExportItemID = CopyFrom.ExportItemID
        ExportType = CopyFrom.ExportType
        ObjectText = CopyFrom.ObjectText
        SourceObjectType = CopyFrom.SourceObjectType
        ObjectTag = CopyFrom.ObjectTag
        GraphListName = CopyFrom.GraphListName
        ParameterID = CopyFrom.ParameterID
        UnitFamily = CopyFrom.UnitFamily
        UnitKey = CopyFrom.UnitKey
        Units = CopyFrom.Units
        SheetName = CopyFrom.SheetName
        StartCell = CopyFrom.StartCell
        EndCell = CopyFrom.EndCell
        ExcelHeader = CopyFrom.ExcelHeader
        ExcelUnits = CopyFrom.ExcelUnits
        ExcelComments = CopyFrom.ExcelComments
        CommentsString = CopyFrom.CommentsString
        StartTime = CopyFrom.StartTime
        EndTime = CopyFrom.EndTime
    End Sub
    ''' <summary>
    ''' Writes sixteen fields into one comma-separated line, in exactly the order ParseData reads
    ''' them back. Reordering, adding or removing a field here needs the same change in ParseData,
    ''' or every later field will land in the wrong property.
    ''' </summary>
    Friend Function BuildData() As String
        Dim TmpBuildData As String

        TmpBuildData = CommonNumbers.CDecimalWrite(ExportItemID.ToString)
        TmpBuildData &= "," & ExportType.ToString
        ' Writes the enum as its integer value, so ParseData can read it as an integer and CType
        ' it back.
        TmpBuildData &= "," & CInt(SourceObjectType).ToString
        TmpBuildData &= "," & ObjectTag.ToString
        ' GraphListName and SheetName pass through RemoveFluidComma before writing and through
        ' AddFluidComma after reading. The two helpers are paired around the comma separator for
        ' these free-text names.
        TmpBuildData &= "," & CommonStrings.RemoveFluidComma(GraphListName, "", True)
        TmpBuildData &= "," & ParameterID.ToString
        TmpBuildData &= "," & Units
        TmpBuildData &= "," & UnitFamily.ToString
        TmpBuildData &= "," & CommonStrings.RemoveFluidComma(SheetName, "", True)
        TmpBuildData &= "," & StartCell
        TmpBuildData &= "," & EndCell
        ' Flags go through CBooleanWrite. ParseData reads them back as integers and applies CBool,
        ' so zero gives False and any other value gives True.
        TmpBuildData &= "," & CommonNumbers.CBooleanWrite(ExcelHeader)
        TmpBuildData &= "," & CommonNumbers.CBooleanWrite(ExcelUnits)
        TmpBuildData &= "," & CommonNumbers.CBooleanWrite(ExcelComments)
        TmpBuildData &= "," & CommonNumbers.CDecimalWrite(StartTime.ToString)
        TmpBuildData &= "," & CommonNumbers.CDecimalWrite(EndTime.ToString)

        BuildData = TmpBuildData
    End Function
    ''' <summary>
    ''' Rebuilds the item from a line written by BuildData, reading each field in the same order.
    ''' StartPos begins at 1 and is passed to every reader call, so the fields are taken in
    ''' sequence. ParseData begins at 0 and is handed to each reader call, and the function returns
    ''' whatever value it holds at the end.
    ''' </summary>
    Friend Function ParseData(ByRef DataString As String) As Integer
        ' When EXE_Mode is set, a failing read does not stop the method. Execution resumes at the
        ' next statement, so the property is still assigned from whatever the temporary variable
        ' last held. Without EXE_Mode, the error goes to the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim StartPos As Integer
        Dim TmpDataInt As Integer
        Dim TmpDataStr As String
        Dim TmpDataSng As Single
        ' Every field uses the comma separator, matching the joins in BuildData.
        Const sepType As sepTypeEnum = sepTypeEnum.Comma

        StartPos = 1

        ParseData = 0

        GetIntegerData(DataString, StartPos, sepType, TmpDataInt, ParseData)
        ExportItemID = TmpDataInt

        GetIntegerData(DataString, StartPos, sepType, TmpDataInt, ParseData)
        ExportType = TmpDataInt

        GetIntegerData(DataString, StartPos, sepType, TmpDataInt, ParseData)
        ' Converts the integer back into the enum. CType accepts values with no named member, so
        ' an unexpected number still converts without error.
        SourceObjectType = CType(TmpDataInt, COMPDATA.objtypesEnum)

        GetIntegerData(DataString, StartPos, sepType, TmpDataInt, ParseData)
        ObjectTag = TmpDataInt

        GetStringData(DataString, StartPos, sepType, TmpDataStr, ParseData, True)
        GraphListName = CommonStrings.AddFluidComma(TmpDataStr, True)

        GetIntegerData(DataString, StartPos, sepType, TmpDataInt, ParseData)
        ParameterID = TmpDataInt

        GetStringData(DataString, StartPos, sepType, TmpDataStr, ParseData, True)
        Units = TmpDataStr

        GetIntegerData(DataString, StartPos, sepType, TmpDataInt, ParseData)
        UnitFamily = TmpDataInt

        GetStringData(DataString, StartPos, sepType, TmpDataStr, ParseData, True)
        SheetName = CommonStrings.AddFluidComma(TmpDataStr, True)

        GetStringData(DataString, StartPos, sepType, TmpDataStr, ParseData, True)
        StartCell = TmpDataStr

        GetStringData(DataString, StartPos, sepType, TmpDataStr, ParseData, True)
        EndCell = TmpDataStr

        GetIntegerData(DataString, StartPos, sepType, TmpDataInt, ParseData)
        ' For example, a field of 0 gives False, while 1 or -1 gives True.
        ExcelHeader = CBool(TmpDataInt)

        GetIntegerData(DataString, StartPos, sepType, TmpDataInt, ParseData)
        ExcelUnits = CBool(TmpDataInt)

        GetIntegerData(DataString, StartPos, sepType, TmpDataInt, ParseData)
        ExcelComments = CBool(TmpDataInt)

        ' The two time fields are read as Single, the same type as the StartTime and EndTime
        ' properties.
        GetSingleData(DataString, StartPos, sepType, TmpDataSng, ParseData)
        StartTime = TmpDataSng

        GetSingleData(DataString, StartPos, sepType, TmpDataSng, ParseData)
        EndTime = TmpDataSng

    End Function

#Region "Property Variables -Standard Output"
    ''' <summary>
    ''' Never written by BuildData or read by ParseData; only CopyMeFrom carries this flag between
    ''' items.
    ''' </summary>
    Friend Property ApplyToExport() As Boolean
        Get
            ApplyToExport = _ApplyToExport
        End Get
        Set(Value As Boolean)
            _ApplyToExport = Value
        End Set
    End Property
    Private _ApplyToExport As Boolean
    Friend Property ExportItemID() As Integer
        Get
            ExportItemID = _ExportItemID
        End Get
        Set(Value As Integer)
            _ExportItemID = Value
        End Set
    End Property
    Private _ExportItemID As Integer
    Friend Property ExportType() As Integer
        Get
            ExportType = _ExportType
        End Get
        Set(Value As Integer)
            _ExportType = Value
        End Set
    End Property
    Private _ExportType As Integer
    ''' <summary>
    ''' ObjectText is copied by CopyMeFrom but is absent from the serialized line.
    ''' </summary>
    Friend Property ObjectText() As String
        Get
            ObjectText = _ObjectText
        End Get
        Set(Value As String)
            _ObjectText = Value
        End Set
    End Property
    Private _ObjectText As String
    Friend Property SourceObjectType() As COMPDATA.objtypesEnum
        Get
            SourceObjectType = _SourceObjectType
        End Get
        Set(Value As COMPDATA.objtypesEnum)
            _SourceObjectType = Value
        End Set
    End Property
    Private _SourceObjectType As COMPDATA.objtypesEnum
    Friend Property ObjectTag() As Integer
        Get
            ObjectTag = _ObjectTag
        End Get
        Set(Value As Integer)
            _ObjectTag = Value
        End Set
    End Property
    Private _ObjectTag As Integer
    Friend Property GraphListName() As String
        Get
            GraphListName = _GraphListName
        End Get
        Set(Value As String)
            _GraphListName = Value
        End Set
    End Property
    Private _GraphListName As String
    Friend Property ParameterID() As Integer
        Get
            ParameterID = _ParameterID
        End Get
        Set(Value As Integer)
            _ParameterID = Value
        End Set
    End Property
    Private _ParameterID As Integer
    Friend Property UnitFamily() As Integer
        Get
            UnitFamily = _UnitFamily
        End Get
        Set(Value As Integer)
            _UnitFamily = Value
        End Set
    End Property
    Private _UnitFamily As Integer
    ''' <summary>
    ''' UnitKey is not serialized; only UnitFamily and the Units text are written.
    ''' </summary>
    Friend Property UnitKey() As Integer
        Get
            UnitKey = _UnitKey
        End Get
        Set(Value As Integer)
            _UnitKey = Value
        End Set
    End Property
    Private _UnitKey As Integer
    Friend Property Units() As String
        Get
            Units = _Units
        End Get
        Set(Value As String)
            _Units = Value
        End Set
    End Property
    Private _Units As String
    Friend Property SheetName() As String
        Get
            SheetName = _SheetName
        End Get
        Set(Value As String)
            _SheetName = Value
        End Set
    End Property
    Private _SheetName As String
    Friend Property StartCell() As String
        Get
            StartCell = _StartCell
        End Get
        Set(Value As String)
            _StartCell = Value
        End Set
    End Property
    Private _StartCell As String
    Friend Property EndCell() As String
        Get
            EndCell = _EndCell
        End Get
        Set(Value As String)
            _EndCell = Value
        End Set
    End Property
    Private _EndCell As String
    Friend Property ExcelHeader() As Boolean
        Get
            ExcelHeader = _ExcelHeader
        End Get
        Set(Value As Boolean)
            _ExcelHeader = Value
        End Set
    End Property
    Private _ExcelHeader As Boolean
    Friend Property ExcelUnits() As Boolean
        Get
            ExcelUnits = _ExcelUnits
        End Get
        Set(Value As Boolean)
            _ExcelUnits = Value
        End Set
    End Property
    Private _ExcelUnits As Boolean
    Friend Property ExcelComments() As Boolean
        Get
            ExcelComments = _ExcelComments
        End Get
        Set(Value As Boolean)
            _ExcelComments = Value
        End Set
    End Property
    Private _ExcelComments As Boolean
    ''' <summary>
    ''' CommentsString is copied but not written, while the ExcelComments flag is.
    ''' </summary>
    Friend Property CommentsString() As String
        Get
            CommentsString = _CommentsString
        End Get
        Set(Value As String)
            _CommentsString = Value
        End Set
    End Property
    Private _CommentsString As String
    Friend Property StartTime() As Single
        Get
            StartTime = _StartTime
        End Get
        Set(Value As Single)
            _StartTime = Value
        End Set
    End Property
    ''' <summary>
    ''' StartTime and EndTime both start at 0, which is also what a new item writes for them in
    ''' BuildData.
    ''' </summary>
    Private _StartTime As Single = 0
    Friend Property EndTime() As Single
        Get
            EndTime = _EndTime
        End Get
        Set(Value As Single)
            _EndTime = Value
        End Set
    End Property
    Private _EndTime As Single = 0
#End Region

End Class
