' Keeps the descriptor of one database: which of 23 numbered sections it holds and each section's
' status, plus its description, category, source type, file name, parent links and, for cost
' databases, ten user cost multipliers. ParseDBInfo fills the object from a comma-separated
' descriptor string and, when given a file, SetInternalFields scans that file's bracketed headings
' to mark which sections are present. BuildDBString writes the same layout back, so the two must
' change together. Editing dialogs work on a second status array: InitTempFields copies the live
' statuses, SetTempField and SelectDBSections change or show them, and TransferTempFields commits
' them. The FillDBSections overloads and GetScaleTableFlag read the database file on disk directly
' through ReadMod helpers.
Option Strict Off
Option Explicit On

Imports ArrowGlobal.Structures
Imports ArrowGlobal.ScenarioConstants
Imports System.IO
Imports ArrowGlobal

''' <summary>
''' Section numbers 1 to 23 serve as one-based indexes into both status arrays, as arguments to
''' GetDBSectionHeader and GetDBListNames, and as item values in the filled lists. The literal 23 is
''' repeated in many loops and range checks, so it has to match dbFieldLastField and the array sizes
''' if a section is ever added.
''' </summary>
Friend Class CDatabaseObject
    '
    ' Allows only reading and writing of data to array.
    ' No databases created or removed here.
    '
    Friend Enum dbFieldTypes As Integer
        ''' <summary>
        ''' Section numbers used as array indexes and list item values throughout the class; the
        ''' same number keys the file heading in GetDBSectionHeader and the display name in
        ''' GetDBListNames.
        ''' </summary>
        dbFieldFluids = 1
        dbFieldComponent = 2
        dbFieldMaterial = 3
        dbFieldOutputControl = 4
        dbFieldWorkspacePref = 5
        dbFieldToolboxPref = 6
        dbFieldParameterPref = 7
        dbFieldUnitPref = 8
        dbFieldModelDataPref = 9
        dbFieldVisualPref = 10
        dbFieldComponentCost = 11
        dbFieldPipeMaterialCost = 12
        dbFieldAddLossCost = 13
        dbFieldScaleTables = 14
        dbFieldEnergyCosts = 15
        dbFieldInsulation = 16
        dbFieldFlange_DEAD = 17
        dbFieldFlangeCosts_DEAD = 18
        dbFieldSolids = 19
        dbFieldCustomFittingLoss = 20
        dbFieldGraphDefaults = 21
        dbFieldFittingFavorites = 22
        dbFieldPrintPageConfig = 23
        ''' <summary>
        ''' The highest section number, sharing the value 23 with dbFieldPrintPageConfig; the status
        ''' arrays are sized to it.
        ''' </summary>
        dbFieldLastField = 23
    End Enum
    '
    Friend Enum dbFieldStatusEnum As Integer
        ''' <summary>
        ''' Status values stored in mvarFields and mvarTempFields. BuildDBString writes out only
        ''' Connected and Inactive, so a NotConnected section read back through ParseDBInfo returns
        ''' as Unavailable unless SetInternalFields finds its heading in the file.
        ''' </summary>
        dbFieldUnavailable = -1
        dbFieldNotConnected = 0
        dbFieldConnected = 1
        dbFieldInactive = 2
    End Enum
    '
    Friend Enum dbcategoryEnum As Integer
        dbcategoryEngineering = 1
        dbcategoryCost = 2
        dbcategoryMeansCostData = 3
        dbcategoryKBaseCostData = 4
        dbcategoryEnergyCost = 5
        ''' <summary>
        ''' dbcategoryLast is 5 although later members have larger values; dbcategoryEng,
        ''' dbcategoryKBase and dbcategoryMeansCost are aliases sharing values with earlier members,
        ''' so a Select Case must not list both names of a pair.
        ''' </summary>
        dbcategoryLast = 5
        dbcategoryBaseCost = 6
        dbcategoryCostParameters = 7
        dbcategoryCustomMaterial = 8
        dbcategoryEng = dbcategoryEngineering
        dbcategoryEnvironmentalCost = 10
        dbcategoryKBase = dbcategoryKBaseCostData
        dbcategoryKInformation = 12
        dbcategoryMeansCost = dbcategoryMeansCostData
        dbcategoryPumpMaterial = 14
    End Enum
    '
    Friend Enum dbsourcetypeEnum As Integer
        dbsourcetypeInternal = 1
        dbsourcetypeLocalUser = 2
        dbsourcetypeNetwork = 3
        dbsourcetypeNetworkUser = 4
        dbsourcetypeExternal = 5
        dbsourcetypeKBase = 6
        ''' <summary>
        ''' ParseDBInfo assigns this source type to a NetworkUser database with pipe materials
        ''' connected whose description is in its fixed list.
        ''' </summary>
        dbsourcetypeAFTPipeMat = 7
        dbsourceCurrentModel = 8
        dbsourceFile = 9
        dbsourceUserDefined = 10
        dbsourcetypeArrowAddLoss = 11
        dbsourcetypeArrowCustomMaterial = 12
        dbsourcetypeArrowEnergyCost = 13
        dbsourcetypeCFG = 14
        dbsourcetypeCustomized = 15
        dbsourcetypeInput = 16
        dbsourcetypeMaterialHandling = 17
        dbsourcetypeRENVEVIAArrowEngineering = 18
    End Enum
    '
    Private mvarDBCategory As Integer 'database category
    Private mvarDBSourceType As Integer 'database source
    Private mvarDBIsPipeMaterial As Boolean 'pipe material flag
    ''' <summary>
    ''' Both parent fields hold the text "None" when there is no parent; the constructor and
    ''' ParseDBInfo set that value rather than leaving them empty.
    ''' </summary>
    Private mvarDBParentDesc As String 'name of database where modified object came from
    Private mvarDBParentFile As String 'name of database file where modified object came from
    Friend DBReadOnly As Boolean
    'database internal object description
    Private mvarDescription As String 'this is the type of document "Sample" type
    ''' <summary>
    ''' Holds "None" after construction; it may be a bare name or a full path, and BuildDBString
    ''' writes only the file-name part.
    ''' </summary>
    Private mvarFileName As String 'this is the file location of the database object

    ''' <summary>
    ''' Length of the section-flag prefix in a descriptor string that has no commas; ParseDBInfo
    ''' starts the description at index 16, one character past this prefix.
    ''' </summary>
    Private Const NUM_FIELDS30 As Integer = 15

''' <summary>
''' One-based, sized 0 to 23 with index 0 not read; each entry is a dbFieldStatusEnum value for that
''' section number.
''' </summary>
Private mvarFields() As Integer 'this is an array of database section numbers and whether or not they are connected or not
''' <summary>
''' Edit copy of mvarFields, filled by InitTempFields and committed by TransferTempFields, so a
''' dialog can be cancelled without touching the live statuses.
''' </summary>
Private mvarTempFields() As Integer 'this is an array to hold the database numbers temporarily
''' <summary>
''' Number of user cost multipliers, indexes 1 to 10 of mvarUserCostMult; FillDBSections also uses
''' it as the upper section number in modes 0 and 1.
''' </summary>
Private Const NumUserCostMult As Integer = 10
    Private mvarUserCostMult() As Single
    '
    Friend DBDeletedFlag As Boolean
    '
    Friend Function GetScaleTableFlag(ByVal type As scaletableEnum) As Integer
        '2.9.6.1 - Changes relate to Cv and Power scale tables
        'added type parameter, if Cv, only return FlagAtChokeA=1 if SubFlag2=0
        'if power, only return FlagAtChokeA=1 if SubFlag1=0
        '
        If Not (DBCategory = dbcategoryEnum.dbcategoryCost) Then Return -1
        '
        Dim FoundOne As Boolean = False
        Dim FoundZero As Boolean = False
        '
        Dim strFilename As String
        Dim Error_Renamed As Integer
        Dim filenum As Integer
        Dim i As Integer
        Dim SubFlags(2) As Integer
        '
        'save this because *this* database may be being worked on.
        strFilename = FileName
        ' The file on disk is read, not the in-memory state. FileOpen comes before On Error Resume
        ' Next is switched on, so a failing open raises even in EXE_Mode.
        filenum = FreeFile()
        FileOpen(filenum, strFilename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        '
        If EXE_Mode Then On Error Resume Next
        '
        Dim ptr As Integer = 1
        Dim TableUsage As Optimization.tableUsageEnum
        Dim Name As String
        Dim TableType As scaletableEnum
        Dim ItemType, section, NumberOfItems As Integer
        Dim Line As String
        Dim cValues As CRawDataSet
        Dim sep As Integer = 0
        ' GetDBSectionHeader reads no instance state, so asking the first COMPDATA database object
        ' yields the same "[COST SCALE TABLES]" this object would return.
        Dim ThisDBObject As CDatabaseObject = COMPDATA.DatabaseObj(1)
        Dim HeaderString As String = ThisDBObject.GetDBSectionHeader(dbFieldTypes.dbFieldScaleTables)
        ReadMod.FindHeading(filenum, HeaderString, Error_Renamed, False, False)
        ' When the heading or the item count cannot be found, the file is closed and the function
        ' leaves with its default result 0.
        If Error_Renamed <> 0 Then
            FileClose(filenum)
            Exit Function
        Else
            ReadMod.ReadNumberOfItems(filenum, "Number", NumberOfItems, Error_Renamed, False)
        End If
        If Error_Renamed <> 0 Then
            FileClose(filenum)
            Exit Function
        Else
            ' Each table line is parsed left to right with one shared pointer: name, type code,
            ' usage code, the data set consumed by CRawDataSet.ParseDataSetData, then two optional
            ' subflags. The data set must be parsed even though only the subflags are used here,
            ' because that is what moves the pointer onto them.
            For i = 1 To NumberOfItems

                Line = LineInput(filenum)
                ptr = 1
                ReadMod.GetStringData(Line, ptr, sep, Name, Error_Renamed, True)
                ' Names pass through CommonStrings.AddFluidComma before anything else is read, the
                ' same as other readers of this list.
                Name = CommonStrings.AddFluidComma(Name, True)
                '
                'Flags
                '
                ReadMod.GetIntegerData(Line, ptr, sep, ItemType, Error_Renamed)
                TableType = CType(ItemType, scaletableEnum)
                ReadMod.GetIntegerData(Line, ptr, sep, section, Error_Renamed)
                ' A usage code of 0 is treated as 1 before conversion to the enum.
                If section = 0 Then section = 1
                TableUsage = CType(section, Optimization.tableUsageEnum)
                '
                cValues = New CRawDataSet()
                Call cValues.ParseDataSetData(Line, ptr, True)

                ReadMod.GetIntegerData(Line, ptr, sep, section, Error_Renamed)
                ' A subflag that cannot be read (nonzero error code) counts as 0, so a line
                ' without the trailing flags behaves as if both were zero.
                If Error_Renamed = 0 Then
                    SubFlags(1) = section
                Else
                    SubFlags(1) = 0
                End If
                ReadMod.GetIntegerData(Line, ptr, sep, section, Error_Renamed)
                If Error_Renamed = 0 Then
                    SubFlags(2) = section
                Else
                    SubFlags(2) = 0
                End If
                '
                If type = scaletableEnum.scaletableCv Then
                    'special situation
                    If SubFlags(2) = 0 Then
                        FoundZero = True
                    Else
                        FoundOne = True
                    End If
                ElseIf type = scaletableEnum.scaletablePower Then
                    If SubFlags(1) = 0 Then
                        FoundZero = True
                    Else
                        FoundOne = True
                    End If
                End If
                cValues = Nothing
            Next i
        End If
        '
        FileClose(filenum)
        '
        If FoundOne And Not FoundZero Then
            GetScaleTableFlag = 1
            Exit Function
        ElseIf FoundOne Then
            GetScaleTableFlag = 1
            Exit Function
        Else
            GetScaleTableFlag = 0
        End If
        '
    End Function
    ''' <summary>
    ''' Default property indexed by section number: indexes 1 to 23 read and write mvarFields, an
    ''' out-of-range read returns 0 (False converted to Integer) and an out-of-range write is
    ''' ignored.
    ''' </summary>
    Default Friend Property DBField(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            '
            If Index > 0 And Index <= 23 Then
                DBField = mvarFields(Index)
            Else
                DBField = False
            End If
            '
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next
            '
            If Index > 0 And Index <= 23 Then mvarFields(Index) = Value
        End Set
    End Property

    Friend ReadOnly Property Description() As String
        Get
            Description = mvarDescription
        End Get
    End Property

    Friend ReadOnly Property DBCategory() As Integer
        Get
            DBCategory = mvarDBCategory
        End Get
    End Property

    Friend ReadOnly Property DBSourceType() As Integer
        Get
            DBSourceType = mvarDBSourceType
        End Get
    End Property

    Friend ReadOnly Property FileName() As String
        Get
            FileName = mvarFileName
        End Get
    End Property

    Friend ReadOnly Property DBParentDesc() As String
        Get
            DBParentDesc = mvarDBParentDesc
        End Get
    End Property

    Friend ReadOnly Property DBParentFileName() As String
        Get
            DBParentFileName = mvarDBParentFile
        End Get
    End Property
    '

    Friend Sub ResetParentConnectionOnConvert(ByVal NewParentFileName As String, ByVal NewParentDesc As String)

        ' Replaces the parent link exactly as given; unlike ParseDBInfo, no lookup through
        ' CUSTOM.GetDBFileName is made and "None" is not substituted for an empty value.
        mvarDBParentFile = NewParentFileName
        mvarDBParentDesc = NewParentDesc

    End Sub

    Friend ReadOnly Property NumberOfFields() As Integer
        Get
            ' A fixed count, not derived from the array length.
            NumberOfFields = 23
        End Get
    End Property

    Friend ReadOnly Property NumberOfFieldsConnectedOrInactive() As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            Dim i As Integer
            Dim Count As Integer
            Count = 0
            ' Counts statuses 1 and 2, the same set BuildDBString writes, so this equals the
            ' leading count of the descriptor string BuildDBString would produce.
            For i = 1 To 23
                Select Case mvarFields(i)
                    Case dbFieldStatusEnum.dbFieldConnected, dbFieldStatusEnum.dbFieldInactive
                        Count = Count + 1
                End Select
            Next i
            NumberOfFieldsConnectedOrInactive = Count
            '
        End Get
    End Property

    Friend ReadOnly Property NumUserCostMultipliers() As Integer
        Get
            NumUserCostMultipliers = NumUserCostMult

        End Get
    End Property

    Friend Property UserCostMultiplier(ByVal MultIndex As globalmultEnum) As Single
        Get
            ' Valid indexes are 1 to 10; an out-of-range read returns 1.0, the neutral multiplier,
            ' and an out-of-range write is ignored.
            If (MultIndex > 0 And MultIndex <= NumUserCostMult) Then UserCostMultiplier = mvarUserCostMult(MultIndex) Else UserCostMultiplier = 1.0#

        End Get
        Set(ByVal Value As Single)
            If (MultIndex > 0 And MultIndex <= NumUserCostMult) Then mvarUserCostMult(MultIndex) = Value

        End Set
    End Property

    Friend Function BuildScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef SepType As Integer, Optional ByRef ScenarioName As String = "") As String
        '
        If EXE_Mode Then On Error Resume Next
        '
        Dim RetVal As String

        Dim Index As Integer
        Dim DataType As datasourceEnum
        Dim Code As Integer
        Dim ParentCode As Integer
        Dim iOffset As Integer
        Dim Done As Integer
        Dim ScenarioDBSourceType As datasourceEnum
        Dim ScenVal As String
        Dim ParentVal As String
        '
        RetVal = ""
        '
        For Index = 1 To 1
            Call ReadMod.GetStringData(ScenarioString, IPos, SepType, ScenVal, Code, True)
            Call ReadMod.GetStringData(ParentString, ParentPos, SepType, ParentVal, ParentCode, True)
            Call CompareDataString(ActionType, RetVal, ScenVal, ParentVal, DataType, ScenarioDBSourceType, Code, ParentCode, 0)
        Next Index
        '
        If (Code <> 0) Then
            iOffset = CInteger(ParentVal, False)
        Else
            iOffset = CInteger(ScenVal, False)
        End If
        '
        Done = CInteger(ParentVal, False)
        '
        Call CompareVariableDataString(ActionType, 30, 2, 2, RetVal, iOffset, IPos, ScenarioString, Done, ParentPos, ParentString, SepType, ScenarioDBSourceType, ScenarioName, 0, False, -999)
        '
        For Index = 3 To 8
            Call ReadMod.GetStringData(ScenarioString, IPos, SepType, ScenVal, Code, True)
            Call ReadMod.GetStringData(ParentString, ParentPos, SepType, ParentVal, ParentCode, True)
            Call CompareDataString(ActionType, RetVal, ScenVal, ParentVal, DataType, ScenarioDBSourceType, Code, ParentCode, 0)
        Next Index
        '
        If mvarDBCategory = dbcategoryEnum.dbcategoryCost Then
            For Index = 9 To 9
                Call ReadMod.GetStringData(ScenarioString, IPos, SepType, ScenVal, Code, True)
                Call ReadMod.GetStringData(ParentString, ParentPos, SepType, ParentVal, ParentCode, True)
                Call CompareDataString(ActionType, RetVal, ScenVal, ParentVal, DataType, ScenarioDBSourceType, Code, ParentCode, 0)
            Next Index
            '
            If (Code <> 0) Then
                iOffset = CInteger(ParentVal, False)
            Else
                iOffset = CInteger(ScenVal, False)
            End If
            '
            Done = CInteger(ParentVal, False)
            '
            Call CompareVariableDataString(ActionType, 30, NumUserCostMult, 1, RetVal, iOffset, IPos, ScenarioString, Done, ParentPos, ParentString, SepType, ScenarioDBSourceType, ScenarioName, 0, False, -999)
            '
            For Index = 11 To 11
                Call ReadMod.GetStringData(ScenarioString, IPos, SepType, ScenVal, Code, True)
                Call ReadMod.GetStringData(ParentString, ParentPos, SepType, ParentVal, ParentCode, True)
                Call CompareDataString(ActionType, RetVal, ScenVal, ParentVal, DataType, ScenarioDBSourceType, Code, ParentCode, 0)
            Next Index
            '
            If (Code <> 0) Then
                iOffset = CInteger(ParentVal, False)
            Else
                iOffset = CInteger(ScenVal, False)
            End If
            '
            Done = CInteger(ParentVal, False)
            '
            Call CompareVariableDataString(ActionType, 30, 12, 1, RetVal, iOffset, IPos, ScenarioString, Done, ParentPos, ParentString, SepType, ScenarioDBSourceType, ScenarioName, 0, False, -999)

        End If
        '
        BuildScenarioData = RetVal
        '
    End Function

    Friend Function GetCategoryHeader(ByRef FileCategory As dbcategoryEnum) As String
        '
        'returns the string that names the category that the Database belong to
        '
        Select Case FileCategory
            Case dbcategoryEnum.dbcategoryEngineering
                GetCategoryHeader = "[ENGINEERING DATABASES]"
            Case dbcategoryEnum.dbcategoryCost
                GetCategoryHeader = "[COST DATABASES]"
            ' These two categories have no assignment, so they, like any category not listed,
            ' return Nothing.
            Case dbcategoryEnum.dbcategoryMeansCostData, dbcategoryEnum.dbcategoryKBaseCostData
            Case dbcategoryEnum.dbcategoryEnergyCost
                GetCategoryHeader = "[ENERGY COST DATABASES]"
        End Select

    End Function

    Friend Function GetDBSectionHeader(ByRef Section As Integer, Optional ByRef StripLastCharacter As Boolean = False) As String

        If EXE_Mode Then On Error Resume Next

        ' Headers are the heading texts searched for in database files. Section 2 returns a bare
        ' word because component headings come per junction type from
        ' AllJctTypeObj.GetCustomHeader; numbers without a case, including 17 to 19, return
        ' "UNDEFINED".
        Select Case Section
            Case 1
                GetDBSectionHeader = "[Fluid List]"
            Case 2
                GetDBSectionHeader = "Components"
            Case 3
                GetDBSectionHeader = "[Pipe Material List]"
            Case 4
                GetDBSectionHeader = "[OUTPUT PREFERENCES]"
            Case 5
                GetDBSectionHeader = "[WORKSPACE PREFERENCES]"
            Case 6
                GetDBSectionHeader = "[TOOLBOX PREFERENCES]"
            Case 23
                GetDBSectionHeader = "[PrintPageConfig]"
            Case 7
                GetDBSectionHeader = "[PARAMETER PREFERENCES]"
            Case 8
                GetDBSectionHeader = "[UNIT PREFERENCES]"
            Case 9
                GetDBSectionHeader = "[MODEL DATA PREFERENCES]"
            Case 10
                GetDBSectionHeader = "[VISUAL PREFERENCES]"
            Case 11
                GetDBSectionHeader = "[COMPONENT COST DATA]"
            Case 12
                GetDBSectionHeader = "[PIPE COST DATA]"
            Case 13
                GetDBSectionHeader = "[ADDITIONAL LOSS COST DATA]"
            Case 14
                GetDBSectionHeader = "[COST SCALE TABLES]"
            Case 15
                GetDBSectionHeader = "[ENERGY COST DATA]"
            Case 16
                GetDBSectionHeader = "[INSULATION DATA]"
            Case 21
                GetDBSectionHeader = "[GRAPH PREFERENCES]"
            Case 20
                GetDBSectionHeader = "[ADDITIONAL LOSSES]"
            Case 22
                GetDBSectionHeader = "[FITTING FAVORITES]"
            Case Else
                GetDBSectionHeader = "UNDEFINED"
        End Select

        ' Drops the final character, e.g. "[Fluid List]" becomes "[Fluid List" and "Components"
        ' becomes "Component"; an empty result cannot occur because every case returns text.
        If StripLastCharacter Then
            GetDBSectionHeader = GetDBSectionHeader.Substring(0, GetDBSectionHeader.Length - 1)
        End If
        '
    End Function

    Friend Sub FillDBSections_List(ByRef LocalList As AFTListBox, ByVal Flag As Integer, Optional ByVal FileName As String = "", Optional ByRef ShowComponentTypes As Boolean = False)
        'flag = 2 fill in user cost tables only
        'flag = -1 test the existence of the field in the database

        If EXE_Mode Then On Error Resume Next

        Dim errfl As Integer
        Dim filenum As Integer
        Dim i As Integer
        Dim strFilename As String
        ' In check mode (-1) the file is opened here and closed after the loop. A FileName
        ' argument overrides mvarFileName; when both are empty the mode falls back to 0, so no
        ' file is touched and the FileClose at the end is skipped.
        If Flag = -1 Then
            If FileName = vbNullString Then strFilename = mvarFileName Else strFilename = FileName
            If Not EmptyString(strFilename) Then
                filenum = FreeFile()
                FileOpen(filenum, strFilename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Else
                Flag = 0
            End If
        End If

        Dim HeaderString As String
        ' Flag modes: -2 lists every section whose status is not Unavailable except 14; -1 lists
        ' sections whose heading is found in the file; 0 lists sections 1 to 10; 1 lists 4 to 10;
        ' 2 lists 11 and up. Item values are section numbers, added between BindStart and BindEnd.
        With LocalList
            .BindStart()
            For i = 1 To 23
                Select Case Flag
                    Case -2
                        'list
                        If mvarFields(i) >= 0 And i <> 14 Then .AFTListAdd(GetDBListNames(i), i)
                    Case -1
                        'check
                        HeaderString = GetDBSectionHeader(i)
                        errfl = 0
                        ' Components have no single heading, so each junction type 1 to 29 valid
                        ' for the application is searched. With ShowComponentTypes every found
                        ' type becomes its own entry valued 200 plus the type number, e.g. type 5
                        ' gives 205; otherwise the first found type adds one plain Components
                        ' entry and the search stops.
                        If i = dbFieldTypes.dbFieldComponent Then
                            For j As Integer = 1 To 29
                                If IsJctTypeValidForApp(j) Then
                                    Dim checkHeader As String = AllJctTypeObj.GetCustomHeader(j)
                                    ReadMod.FindHeading(filenum, checkHeader, errfl, False, False)
                                    If errfl = 0 Then
                                        If (ShowComponentTypes) Then
                                            .AFTListAdd(GetDBListNames(i) & " - " & AllJctTypeObj.GetCustomHeader(j), 200 + j)
                                        Else
                                            .AFTListAdd(GetDBListNames(i), i)
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next j
                        Else
                            ReadMod.FindHeading(filenum, HeaderString, errfl, False, False)
                            If errfl = 0 Then .AFTListAdd(GetDBListNames(i), i)
                        End If

                    Case 0, 1
                        'list
                        'cost multipliers: ultimately in own list but for now include 0,1 selection
                        If (Flag = 1 And i <= 3) Then Continue For
                        If i <= NumUserCostMult Then .AFTListAdd(GetDBListNames(i), i)
                    Case 2
                        'list
                        If i >= 11 Then .AFTListAdd(GetDBListNames(i), i)
                End Select
            Next i
            .BindEnd()

        End With

        If Flag = -1 Then
            FileClose(filenum)
        End If
        '
    End Sub

    Friend Sub FillDBSections_List(ByRef LocalList As AFTCheckedListBox, ByVal Flag As Integer, Optional ByVal FileName As String = "", Optional ByRef ShowComponentTypes As Boolean = False)
        'flag = 2 fill in user cost tables only
        'flag = -1 test the existence of the field in the database

        If EXE_Mode Then On Error Resume Next

        Dim errfl As Integer
        Dim filenum As Integer
        Dim i As Integer
        Dim strFilename As String
        ' Same logic and modes as the AFTListBox overload, for a checked list; the three
        ' FillDBSections overloads are kept identical and must be changed together.
        If Flag = -1 Then
            If FileName = vbNullString Then strFilename = mvarFileName Else strFilename = FileName
            If Not EmptyString(strFilename) Then
                filenum = FreeFile()
                FileOpen(filenum, strFilename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Else
                Flag = 0
            End If
        End If

        Dim HeaderString As String
        With LocalList
            .BindStart()
            For i = 1 To 23
                Select Case Flag
                    Case -2
                        'list
                        If mvarFields(i) >= 0 And i <> 14 Then .AFTListAdd(GetDBListNames(i), i)
                    ' Check mode here matches the AFTListBox overload, including the 200-plus item
                    ' values for per-type component entries, which SelectDBSections cannot map
                    ' back to a section.
                    Case -1
                        'check
                        HeaderString = GetDBSectionHeader(i)
                        errfl = 0
                        If i = dbFieldTypes.dbFieldComponent Then
                            For j As Integer = 1 To 29
                                If IsJctTypeValidForApp(j) Then
                                    Dim checkHeader As String = AllJctTypeObj.GetCustomHeader(j)
                                    ReadMod.FindHeading(filenum, checkHeader, errfl, False, False)
                                    If errfl = 0 Then
                                        If (ShowComponentTypes) Then
                                            .AFTListAdd(GetDBListNames(i) & " - " & AllJctTypeObj.GetCustomHeader(j), 200 + j)
                                        Else
                                            .AFTListAdd(GetDBListNames(i), i)
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next j
                        Else
                            ReadMod.FindHeading(filenum, HeaderString, errfl, False, False)
                            If errfl = 0 Then .AFTListAdd(GetDBListNames(i), i)
                        End If

                    Case 0, 1
                        If (Flag = 1 And i <= 3) Then Continue For
                        If i <= NumUserCostMult Then .AFTListAdd(GetDBListNames(i), i)
                    Case 2
                        If i >= 11 Then .AFTListAdd(GetDBListNames(i), i)
                End Select
            Next i
            .BindEnd()
        End With

        If Flag = -1 Then
            FileClose(filenum)
        End If
        '
    End Sub

    Friend Sub FillDBSections_Combo(ByRef LocalCombo As AFTComboBox, ByVal Flag As Integer, Optional ByVal FileName As String = "", Optional ByRef ShowComponentTypes As Boolean = False)

        'flag = 2 fill in user cost tables only
        'flag = -1 test the existence of the field in the database

        If EXE_Mode Then On Error Resume Next

        Dim errfl As Integer
        Dim filenum As Integer
        Dim i As Integer
        Dim strFilename As String
        ' Combo-box version of the same routine; an empty file name in mode -1 again drops to mode
        ' 0 without opening anything.
        If Flag = -1 Then
            If FileName = vbNullString Then strFilename = mvarFileName Else strFilename = FileName
            If Not EmptyString(strFilename) Then
                filenum = FreeFile()
                FileOpen(filenum, strFilename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Else
                Flag = 0
            End If
        End If

        Dim HeaderString As String
        With LocalCombo
            .BindStart()
            For i = 1 To 23
                Select Case Flag
                    Case -2
                        'list
                        If mvarFields(i) >= 0 And i <> 14 Then .AFTListAdd(GetDBListNames(i), i)
                    Case -1
                        'check
                        HeaderString = GetDBSectionHeader(i)
                        errfl = 0
                        If i = dbFieldTypes.dbFieldComponent Then
                            For j As Integer = 1 To 29
                                If IsJctTypeValidForApp(j) Then
                                    Dim checkHeader As String = AllJctTypeObj.GetCustomHeader(j)
                                    ReadMod.FindHeading(filenum, checkHeader, errfl, False, False)
                                    If errfl = 0 Then
                                        If (ShowComponentTypes) Then
                                            .AFTListAdd(GetDBListNames(i) & " - " & AllJctTypeObj.GetCustomHeader(j), 200 + j)
                                        Else
                                            .AFTListAdd(GetDBListNames(i), i)
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next j
                        Else
                            ReadMod.FindHeading(filenum, HeaderString, errfl, False, False)
                            If errfl = 0 Then .AFTListAdd(GetDBListNames(i), i)
                        End If

                    Case 0, 1
                        'list
                        'cost multipliers: ultimately in own list but for now include 0,1 selection
                        If (Flag = 1 And i <= 3) Then Continue For
                        If i <= NumUserCostMult Then .AFTListAdd(GetDBListNames(i), i)
                    Case 2
                        'list
                        If i >= 11 Then .AFTListAdd(GetDBListNames(i), i)
                End Select
            Next i
            .BindEnd()
        End With

        If Flag = -1 Then
            FileClose(filenum)
        End If
        '
    End Sub

    Friend Function GetEngFieldFromCost(ByRef CostField As Integer) As Integer
        'return the engineering field for the specified cost field
        '
        Select Case CostField
            ' Maps each cost section to the engineering section it prices: 11 gives 2, 12 gives 3,
            ' 13 gives 20; every other number gives 0.
            Case 11
                GetEngFieldFromCost = 2 'engr comp
            Case 12
                GetEngFieldFromCost = 3 'engr pipe
            Case 13
                GetEngFieldFromCost = 20 'engr loss
            Case Else
                GetEngFieldFromCost = 0
        End Select

    End Function

    Friend Function GetTempField(ByRef FieldNum As Integer) As dbFieldStatusEnum
        '
        'returns the temporary db field value for the specified field
        '
        If FieldNum >= 1 And FieldNum <= 23 Then
            ' Numbers outside 1 to 23 return the default 0, which reads as dbFieldNotConnected.
            GetTempField = mvarTempFields(FieldNum)
        End If
        '
    End Function

    Friend Function IsDBFieldConnected(ByRef FieldNum As Integer) As Boolean

        If EXE_Mode Then On Error Resume Next
        '5/23/02
        'returns true if the field is connected
        'and false otherwise
        'note that if it returns false it doesn't
        'indicate that the field is necessarily inactive
        'only more rigorous checks that involve looking
        'in the parent database file will find that out.
        '5/23/02
        If mvarFields(FieldNum) = 1 Then
            ' Only status 1 counts as connected; an Inactive section (2) also returns False.
            IsDBFieldConnected = True
        Else
            IsDBFieldConnected = False
        End If
        '
    End Function

    Friend Sub ParseDBInfo(ByRef DBInfoString As String, Optional ByRef FileName As String = "")
        ' FileName can have 3 conditions:
        'omitted or null string:    get its own filename from LIST.FIL
        'set to "*"                        don't change current internal filename
        'set to actual file            set internal filename to that, check for internal fields
        '
        Dim i As Integer
        Dim isep As Integer
        Dim Error_Renamed As Integer
        Dim Value As Integer
        Dim ptr As Integer

        If EXE_Mode Then On Error Resume Next
        '
        '2.4.6
        isep = 0
        ' Separator code 0 and the one-based pointer are shared by every ReadMod call below, each
        ' of which advances ptr past the value it read, so the read order must match BuildDBString
        ' exactly.
        ptr = 1
        '
        For i = 1 To 23
            ' All sections start as Unavailable, so only sections listed in the string, or later
            ' found in the file, gain a status.
            mvarFields(i) = dbFieldStatusEnum.dbFieldUnavailable
        Next i
        Dim MaterialCost As Single
        Dim Section As Integer
        Dim NumUserCosts As Integer

        Dim pstr As String
        Dim FileName2 As String
        ' A string without commas uses the legacy fixed layout: a 15-character flag prefix, then
        ' the description from index 16. It gets engineering category, network source type and no
        ' parent.
        If DBInfoString.IndexOf(",") = -1 Then
            pstr = DBInfoString.Substring(0, NUM_FIELDS30)
            mvarDescription = DBInfoString.Substring(16)
            mvarDBCategory = dbcategoryEnum.dbcategoryEngineering
            mvarDBSourceType = dbsourcetypeEnum.dbsourcetypeNetwork
            mvarDBParentDesc = "None"
            mvarDBParentFile = "None"
            FileName2 = "None"
        Else
            ' The comma layout matches BuildDBString: count, that many pairs of section number and
            ' status, description, category, source type, parent description, file name, parent
            ' file name, then for cost categories the multiplier block. Example: "2,1,1,3,2,My
            ' DB,1,4,None,my.dat,None" marks section 1 Connected and section 3 Inactive.
            ReadMod.GetIntegerData(DBInfoString, ptr, isep, Value, Error_Renamed)
            ' A negative count marks the database deleted and is read as zero pairs; nothing in
            ' this method sets DBDeletedFlag back to False.
            If (Value < 0) Then
                DBDeletedFlag = True
                Value = 0
            End If
            '
            ''2.90.4 - Database IDs were changed from 0 through 28 to 1 through 29
            For i = 1 To Value
                Dim tempSection As Integer 'because mvarFields(0) is no longer used
                ReadMod.GetIntegerData(DBInfoString, ptr, isep, tempSection, Error_Renamed)
                ReadMod.GetIntegerData(DBInfoString, ptr, isep, Section, Error_Renamed)
                ' Pairs with a section outside 1 to 23 are still read, keeping the pointer
                ' aligned, but their status is dropped.
                If (tempSection > 0 And tempSection <= 23) Then
                    mvarFields(tempSection) = Section
                End If
            Next i
            '

            ReadMod.GetStringData(DBInfoString, ptr, isep, mvarDescription, Error_Renamed, True)
            ReadMod.GetIntegerData(DBInfoString, ptr, isep, mvarDBCategory, Error_Renamed)
            ReadMod.GetIntegerData(DBInfoString, ptr, isep, mvarDBSourceType, Error_Renamed)
            ReadMod.GetStringData(DBInfoString, ptr, isep, mvarDBParentDesc, Error_Renamed, True)
            FileName2 = "None"
            ReadMod.GetStringData(DBInfoString, ptr, isep, FileName2, Error_Renamed, True)
            Dim parentFileName As String = "None"
            ReadMod.GetStringData(DBInfoString, ptr, isep, parentFileName, Error_Renamed, True)
            '
            If EmptyString(mvarDBParentDesc) = False Then
                mvarDBParentFile = CUSTOM.GetDBFileName(mvarDBParentDesc)
                If (mvarDBParentFile = "None") Then mvarDBParentFile = parentFileName
            Else
                mvarDBParentFile = "None"
            End If
            'newly passed for cost databases

            If (mvarDBCategory = dbcategoryEnum.dbcategoryCost) Or (mvarDBCategory = dbcategoryEnum.dbcategoryMeansCostData) Or (mvarDBCategory = dbcategoryEnum.dbcategoryKBaseCostData) Then
                'for now store 10 but ignore the rest.
                'ex:1,10,1,1,1,1,1,1,1,1,1,0,20,1,2,3,4,...20
                '
                NumUserCosts = 0
                'ex:1: 10
                ReadMod.GetIntegerData(DBInfoString, ptr, isep, NumUserCosts, Error_Renamed)
                ' ReDim without Preserve zeroes the array, so if fewer than 10 values follow, the
                ' remaining entries stay 0 rather than the constructor's 1.0. Values past the
                ' tenth are read into MaterialCost and dropped to keep the pointer aligned.
                If (NumUserCosts > 0) Then
                    ReDim mvarUserCostMult(10) '1 to 10
                    'one's based arrays
                    For i = 1 To NumUserCosts
                        If i <= NumUserCostMult Then
                            ReadMod.GetSingleData(DBInfoString, ptr, isep, mvarUserCostMult(i), Error_Renamed)
                        Else
                            ReadMod.GetSingleData(DBInfoString, ptr, isep, MaterialCost, Error_Renamed)
                        End If
                    Next i
                End If
                'ignore the number of subfluids and list
                'ex:0: NumWhatever
                NumUserCosts = 0
                'ex:1: 10
                ReadMod.GetIntegerData(DBInfoString, ptr, isep, NumUserCosts, Error_Renamed)
                ' A second counted list is read and discarded; BuildDBString always writes 0 here,
                ' so normally nothing is read.
                If (NumUserCosts > 0) Then
                    For i = 1 To NumUserCosts
                        ReadMod.GetIntegerData(DBInfoString, ptr, isep, Section, Error_Renamed)
                    Next i
                End If
            End If

            'ex:0: list
        End If
        '
        If (mvarFields(3) = 1 And mvarDBSourceType = 4) Then
            ' A NetworkUser database with pipe materials connected is reclassified as a pipe
            ' material source when its description exactly matches one of these names.
            Select Case mvarDescription
                Case "Copper Pipe - ASTM", "Copper Tubing - ASTM", "Ductile Iron - ANSI", "Fiberglass - Green Thread", "HDPE - AFT Customary", "PVC - ASTM", "PVDF - AFT Customary", "Rectangular Duct - AFT Customary", "Stainless Steel - ANSI", "Stainless Tubing - AFT Customary", "Steel - AFT Customary", "Steel - ANSI", "Steel - DIN 2391-1", "Steel - DIN 2458", "Steel - EN 10216-1 (s1)", "Steel - EN 10216-2 (s1)", "Steel - EN 10217-1 (s1)", "Steel - EN 10217-2 (s1)", "Steel - EN 10217-4 (s1)", "Steel - EN 10217-5 (s1)", "Steel - EN 10217-6 (s1)"
                    mvarDBSourceType = dbsourcetypeEnum.dbsourcetypeAFTPipeMat
            End Select
        End If
        '
        If EmptyString(FileName) Then
            ' With no file name the name from the string, or "None", is stored and the file is not
            ' scanned. "*" keeps the current name and skips the scan, although every field above
            ' has already been overwritten. Any other name is stored and then scanned by
            ' SetInternalFields.
            mvarFileName = FileName2
        Else
            If (FileName = "*") Then 'this tells us were being told to ignore current filename setting
                Exit Sub
            Else
                mvarFileName = FileName
                Call SetInternalFields()
            End If
        End If
        '
    End Sub

    Friend Function BuildDBString() As String
        '
        'provides a uniform way to build the database string
        '
        If EXE_Mode Then On Error Resume Next
        '
        Dim i As Integer
        Dim NumConn As Integer
        NumConn = 0
        BuildDBString = ""
        '
        For i = 1 To 23
            ' Only Connected and Inactive sections are written, as number,status pairs, and the
            ' count is prefixed after the loop. Example: section 1 at 1 and section 3 at 2 give
            ' "2,1,1,3,2".
            Select Case mvarFields(i)
                Case dbFieldStatusEnum.dbFieldConnected, dbFieldStatusEnum.dbFieldInactive
                    NumConn = NumConn + 1

                    BuildDBString = BuildDBString & "," & ToSTR(i) & "," & ToSTR(mvarFields(i))

            End Select
        Next i
        '2.90.4 - Database IDs were changed from 0 through 28 to 1 through 29
        BuildDBString = ToSTR(NumConn) & BuildDBString
        ' Description and parent description are trimmed and both file names reduced to their name
        ' part through GetFileNameOnly, in the order ParseDBInfo reads them back.
        BuildDBString = BuildDBString & "," & mvarDescription.Trim
        BuildDBString = BuildDBString & "," & ToSTR(mvarDBCategory)
        BuildDBString = BuildDBString & "," & ToSTR(mvarDBSourceType)
        BuildDBString = BuildDBString & "," & mvarDBParentDesc.Trim
        BuildDBString = BuildDBString & "," & GetFileNameOnly(mvarFileName)
        BuildDBString = BuildDBString & "," & GetFileNameOnly(mvarDBParentFile)

        'fixed for cost files
        If (mvarDBCategory = dbcategoryEnum.dbcategoryCost) Or (mvarDBCategory = dbcategoryEnum.dbcategoryMeansCostData) Or (mvarDBCategory = dbcategoryEnum.dbcategoryKBaseCostData) Then
            ' Cost categories append the count 10, the ten multipliers and a trailing 0, which
            ' ParseDBInfo reads as an empty list.
            BuildDBString = BuildDBString & "," & ToSTR(NumUserCostMult)
            For i = 1 To NumUserCostMult
                BuildDBString = BuildDBString & "," & ToSTR(mvarUserCostMult(i))
            Next i
            'no mass unit database anymore
            BuildDBString = BuildDBString & "," & ToSTR(0)
        End If
        '
    End Function

    Friend Function SetTempField(ByRef FieldNum As Integer, ByRef Setting As dbFieldStatusEnum) As Integer
        '1 = connected
        '-1 = no parent exists
        '
        If EXE_Mode Then On Error Resume Next
        '
        If mvarTempFields(FieldNum) > -1 Then mvarTempFields(FieldNum) = Setting
        ' The temp status is changed only when it is not Unavailable, so absent sections stay
        ' absent. The return value does not echo the stored status: asking for Connected returns
        ' NotConnected for the engineering and cost sections listed and Unavailable for the rest;
        ' any other setting returns NotConnected.
        If Setting = dbFieldStatusEnum.dbFieldConnected Then
            'check exceptions of saying it is connectable
            Select Case FieldNum
                Case dbFieldTypes.dbFieldFluids, dbFieldTypes.dbFieldComponent, dbFieldTypes.dbFieldMaterial, dbFieldTypes.dbFieldInsulation, dbFieldTypes.dbFieldSolids, dbFieldTypes.dbFieldCustomFittingLoss
                    SetTempField = dbFieldStatusEnum.dbFieldNotConnected
                Case dbFieldTypes.dbFieldComponentCost, dbFieldTypes.dbFieldPipeMaterialCost, dbFieldTypes.dbFieldAddLossCost, dbFieldTypes.dbFieldScaleTables
                    'UpdatePrefFieldStatus in COMBO.ocx will check for the Cost
                    'Multiplier field.  If it is not valid, it will assume that the
                    'Cost Scale Tables need to be updated to.
                    SetTempField = dbFieldStatusEnum.dbFieldNotConnected
                Case Else
                    SetTempField = dbFieldStatusEnum.dbFieldUnavailable
            End Select
        Else
            SetTempField = dbFieldStatusEnum.dbFieldNotConnected
        End If
        '
    End Function

    Private Sub Class_Initialize_Renamed()
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        ' Both arrays span 0 to 23; Integer elements start at 0, so every section reads as
        ' NotConnected until ParseDBInfo resets them to Unavailable.
        ReDim mvarFields(23)
        ReDim mvarTempFields(23)
        mvarDBCategory = dbcategoryEnum.dbcategoryEngineering
        mvarDBSourceType = dbsourcetypeEnum.dbsourcetypeNetworkUser
        mvarDBParentDesc = "None"
        mvarDBParentFile = "None"
        mvarDescription = ""
        mvarFileName = "None"
        '
        ReDim mvarUserCostMult(NumUserCostMult)
        For i = 1 To NumUserCostMult
            mvarUserCostMult(i) = 1.0#
        Next i
        '
        DBDeletedFlag = False
        '
    End Sub

    Friend Sub New()
        MyBase.New()
        ' The constructor only delegates to Class_Initialize_Renamed, which sets every default.
        Class_Initialize_Renamed()

    End Sub

    Friend Function CheckDBFileName() As String

        If EXE_Mode Then On Error Resume Next

        ' The stored file name is kept when the database name recorded for it matches
        ' mvarDescription. Otherwise the file is looked up by description, "None" is used when
        ' nothing is found, and the result is stored as well as returned.
        If Not EmptyString(mvarFileName) Then
            If CUSTOM.GetDBName(mvarFileName, False) = mvarDescription Then
                CheckDBFileName = mvarFileName
                Exit Function
            End If
        End If

        Dim sfile As String = CUSTOM.GetDBFileName(mvarDescription)
        If String.IsNullOrEmpty(sfile) Then sfile = "None"

        mvarFileName = sfile

        CheckDBFileName = sfile

    End Function

    Friend Sub SelectDBSections(ByRef LocalListBox As AFTCheckedListBox)

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim ndx As Integer
        With LocalListBox
            ' Checks each item whose section's temp status is above 0, meaning Connected or
            ' Inactive; item values must be section numbers as FillDBSections adds them.
            For i = 0 To .AFTList.Count - 1
                ndx = LocalListBox.AFTList.Item(i).Value
                If mvarTempFields(ndx) > 0 Then
                    .SetItemChecked(i, True)
                Else
                    .SetItemChecked(i, False)
                End If
            Next i
        End With

    End Sub

    Friend Sub InitTempFields()
        '
        'copy the real data to the temp fields
        '
        If EXE_Mode Then On Error Resume Next
        '
        Dim i As Integer
        ' Starts an edit session; edits then go to mvarTempFields only, until TransferTempFields
        ' commits them.
        For i = 1 To 23
            mvarTempFields(i) = mvarFields(i)
        Next i
        '
    End Sub

    Friend Function TransferTempFields() As Boolean

        If EXE_Mode Then On Error Resume Next
        '
        Dim i As Integer
        '
        'copy the temporary data to the real fields
        '
        TransferTempFields = False
        ' Every section is copied even when unchanged, and the result is True if any status
        ' differed, so callers can tell whether anything changed.
        For i = 1 To 23
            If mvarFields(i) <> mvarTempFields(i) Then
                TransferTempFields = True
            End If
            mvarFields(i) = mvarTempFields(i)
        Next i
        '
    End Function

    Friend Function GetDBListNames(ByRef Section As Integer) As String
        '
        'returns a formatted database subsection name for
        'use in a listbox
        '
        'CHANGES:
        '2.4.6: 6/29/2001: When displaying the Sections listbox
        '                  in FileEditor, the following changes
        '                  were made:
        'a)Capitalized Section names
        'b)Named "Cost Section Preferences" to "Cost Scale Tables"
        '
        If EXE_Mode Then On Error Resume Next
        '
        Select Case Section
            ' Display names for the section lists; numbers without a case, such as 17 to 19, leave
            ' the result Nothing.
            Case 1
                GetDBListNames = "Fluids"
            Case 2
                GetDBListNames = "Components"
            Case 3
                GetDBListNames = "Pipe Materials"
            Case 4
                GetDBListNames = "Output Control"
            Case 5
                GetDBListNames = "Workspace Preferences"
            Case 6
                GetDBListNames = "Toolbox Preferences"
            Case 23
                GetDBListNames = "Print Page Configuration"
            Case 7
                GetDBListNames = "Parameter Preferences"
            Case 8
                GetDBListNames = "Unit Preferences"
            Case 9
                GetDBListNames = "Model Data Preferences"
            Case 10
                GetDBListNames = "Visual Report Preferences"
            Case 11
                GetDBListNames = "Junction/Component Costs"
            Case 12
                GetDBListNames = "Pipe Material Costs"
            Case 13
                GetDBListNames = "Fitting & Losses Costs"
            Case 14
                GetDBListNames = "Cost Scale Tables"
            Case 15
                GetDBListNames = "Energy Costs"
            Case 16
                GetDBListNames = "Insulation Materials"
            Case 21
                GetDBListNames = "Graph Preferences"
            Case 20
                GetDBListNames = "Fitting & Losses"
            Case 22
                GetDBListNames = "Fitting & Losses Favorites"
        End Select
        '
    End Function

    Private Sub SetInternalFields()

        If EXE_Mode Then On Error Resume Next

        '
        'sets the mvarFields array according to
        'the field indicators in the database file
        '
        Dim Section As Integer
        Dim i As Integer
        Dim Line As String
        Dim FileConnected As Boolean
        Dim filenum As Integer
        Dim NumConn As Integer
        Dim errfl As Integer
        '
        'first check to see if the filename property
        'is set - if not, we're working with a file
        'not on this machine and thus can't check
        'if its connected or inactive
        '
        'open the database file only if
        'needed
        '
        If Not EmptyString(mvarFileName) Then
            ' The file is opened only when a name is set; with no name every section is reset to
            ' Unavailable below.
            filenum = FreeFile()
            FileOpen(filenum, mvarFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            FileConnected = True
            NumConn = 0
        Else
            FileConnected = False
        End If
        '
        If FileConnected Then
            'set the internal fields
            While Not EOF(filenum)
                ' MeansCostData files are read through ReadMod.GetEncryptLine; all other
                ' categories as plain text lines.
                If mvarDBCategory = dbcategoryEnum.dbcategoryMeansCostData Then
                    Line = ReadMod.GetEncryptLine(filenum, 1, errfl)
                Else 'normal
                    Line = LineInput(filenum)
                End If
                NumConn += 1
                If String.IsNullOrEmpty(Line) Then Continue While
                ' Only lines starting with "[" are treated as headings. Each is matched
                ' case-insensitively as a substring against the section headers in number order,
                ' with component headings tested per valid junction type, and the first match sets
                ' the section.
                If Line.Substring(0, 1) = "[" Then
                    Section = 0
                    'first check the individual components
                    For i = 1 To 23
                        If i = dbFieldTypes.dbFieldComponent Then
                            'include an extra one for each component type
                            For j As Integer = 1 To 29
                                'also watch for component families
                                If IsJctTypeValidForApp(j) Then
                                    If ToUpperAFT(Line).IndexOf(ToUpperAFT(AllJctTypeObj.GetCustomHeader(j))) > -1 Then
                                        Section = i
                                        Exit For
                                    End If
                                End If
                            Next j
                        Else
                            If ToUpperAFT(Line).IndexOf(ToUpperAFT(GetDBSectionHeader(i))) > -1 Then
                                Section = i
                                Exit For
                            End If
                        End If
                    Next i
                    ' A found section is raised from Unavailable to NotConnected; a status already
                    ' taken from the descriptor string, Connected or Inactive, is kept.
                    If Section > 0 And Section <= 23 Then If mvarFields(Section) = dbFieldStatusEnum.dbFieldUnavailable Then mvarFields(Section) = dbFieldStatusEnum.dbFieldNotConnected
                End If
            End While
        Else
            'if filename is blank, then set things to "-1" unless
            'its database ID is set by special caller in which case
            'it would be set to the scenario filename.
            For i = 1 To 23
                'use -1 everywhere unless overridden
                mvarFields(i) = dbFieldStatusEnum.dbFieldUnavailable
            Next
        End If
        '
        If FileConnected Then
            FileClose(filenum)
        End If
        '
    End Sub

    Private Sub ChangePumpToCompressorList()

        Dim tempfilename As String
        Dim Line As String
        Dim f1 As Integer
        Dim f2 As Integer
        '
        tempfilename = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)
        f1 = FreeFile()
        FileOpen(f1, tempfilename, OpenMode.Output)
        '
        f2 = FreeFile()
        FileOpen(f2, mvarFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        '
        Do While Not EOF(f2)
            Line = LineInput(f2)
            If Line.IndexOf("[Pump List]") >= 0 Then Line = "[Compressor/Fan List]"
            PrintLine(f1, Line)
        Loop

        FileClose(f2)
        FileClose(f1)
        '
        FileCopy(tempfilename, mvarFileName)
        Kill(tempfilename)
        '
    End Sub

    Friend Function IsValidDBFile(Optional ByVal AllowHeaderOnly As Boolean = False) As Boolean
        '
        'returns false if there are no fields at all connected
        'to the database object
        '
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim filenum As Integer
        '
        For i = 1 To 23
            If mvarFields(i) <> dbFieldStatusEnum.dbFieldUnavailable Then
                IsValidDBFile = True
                Exit Function
            End If
        Next i
        ' The application's own local user database counts as valid even with no sections; the
        ' comparison ignores case.
        If ToUpperAFT(mvarDescription) = ToUpperAFT(AFTAppName) & " LOCAL USER DATABASE" Then
            IsValidDBFile = True
            Exit Function
        End If
        ' With AllowHeaderOnly, a file holding only one line, or one line followed by a single
        ' blank line, is accepted; a longer file returns False.
        If AllowHeaderOnly Then
            If Not EmptyString(mvarFileName) Then
                Err.Clear()
                filenum = FreeFile()
                FileOpen(filenum, mvarFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                Dim temp As String = LineInput(filenum)
                If EOF(filenum) Then
                    FileClose(filenum)
                    IsValidDBFile = True
                    Exit Function
                End If
                temp = LineInput(filenum)
                If String.IsNullOrWhiteSpace(temp) And EOF(filenum) Then
                    FileClose(filenum)
                    IsValidDBFile = True
                    Exit Function
                End If
                FileClose(filenum)
            End If
        End If
        '
        IsValidDBFile = False
        '
    End Function

    Friend Sub FindAnyComponentField(ByRef FileNum As Integer, ByRef ErrFlag As Integer)
        If EXE_Mode Then On Error Resume Next
        ''2.90.4 - Database IDs were changed from 0 through 28 to 1 through 29
        For i As Integer = 1 To 29
            'this actually does already exist for this database in the data file
            If IsJctTypeValidForApp(i) Then
                ' Searches the open file for each valid junction type's heading and returns with
                ' ErrFlag 0 at the first one found; if none is found ErrFlag ends as -1.
                FindHeading(FileNum, AllJctTypeObj.GetCustomHeader(i), ErrFlag, False, False)
                If ErrFlag = 0 Then Exit Sub
            End If
        Next i
        '
        ErrFlag = -1 'don't think this is the correct value
        '
    End Sub

End Class
