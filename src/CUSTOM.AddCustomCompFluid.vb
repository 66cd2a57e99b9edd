Option Compare Text
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Math
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraBars
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraCharts
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraPrinting
Imports System.Collections.Generic
Partial Module CUSTOM

    '************************************************************************************************
    'Subroutine:  LoadAvailableEngDBs()
    '
    'Description: This routine loads up the array of available databases to select from
    '************************************************************************************************
    Friend Sub LoadAvailableEngDBs(ByRef ShowDBSourceLevel As CDatabaseObject.dbsourcetypeEnum, ByRef NumEngDBs As Integer, ByRef EngDBFilename() As String, _
                                    ByRef EngDBDescription() As String, ByRef EngDBSourceType() As CDatabaseObject.dbsourcetypeEnum, ByRef EngDBIsPipeMatType() As Boolean)

        Dim SearchFilename As String = ""
        Dim dbsource As CDatabaseObject.dbsourcetypeEnum
        Dim SearchCount As Integer

        ' In EXE mode, runtime errors such as a missing file or an empty path line are passed over
        ' and the loop goes on.
        If EXE_Mode = True Then On Error Resume Next

        NumEngDBs = 0

        'Always add the internal database to the listing
        If ShowDBSourceLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal Then
            ' ReDim without Preserve clears earlier contents. The arrays are 1-based, and index 0
            ' is never filled.
            NumEngDBs = 1
            ReDim EngDBFilename(NumEngDBs)
            ReDim EngDBDescription(NumEngDBs)
            ReDim EngDBSourceType(NumEngDBs)
            ReDim EngDBIsPipeMatType(NumEngDBs)
            EngDBFilename(NumEngDBs) = DefInternalDBFile
            EngDBDescription(NumEngDBs) = GetDBName(DefInternalDBFile, False)
            EngDBSourceType(NumEngDBs) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
            EngDBIsPipeMatType(NumEngDBs) = False
        End If

        'Always add the users database to the listing
        If ShowDBSourceLevel <= CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser Then
            ' The internal level also takes in the local user database, because the filter is "at
            ' or below LocalUser".
            NumEngDBs = NumEngDBs + 1
            ReDim Preserve EngDBFilename(NumEngDBs)
            ReDim Preserve EngDBDescription(NumEngDBs)
            ReDim Preserve EngDBSourceType(NumEngDBs)
            ReDim Preserve EngDBIsPipeMatType(NumEngDBs)
            EngDBFilename(NumEngDBs) = UserData_FileName
            EngDBDescription(NumEngDBs) = GetDBName(UserData_FileName, False)
            EngDBSourceType(NumEngDBs) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
            EngDBIsPipeMatType(NumEngDBs) = False
        End If

        'Now load the network and remote database definitions
        For dbsource = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork To CDatabaseObject.dbsourcetypeEnum.dbsourcetypeCFG Step 1
            ' Only levels at or above ShowDBSourceLevel are read.
            If dbsource >= ShowDBSourceLevel Then
                ' SearchFilename is reassigned only for Network and NetworkUser. Any other level
                ' in the loop keeps the last name set.
                If dbsource = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork Then SearchFilename = NetworkAvailDBFileName
                If dbsource = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser Then SearchFilename = UserAvailDBFileName

                Dim SearchFileNum As Integer = 0

                SearchFileNum = FreeFile()
                If FileExists(SearchFilename) = True Then
                    FileOpen(SearchFileNum, SearchFilename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

                    Dim SearchHeading As String = ""
                    Dim SearchErrorCode As Integer
                    Dim SearchFileLine As String
                    Dim DBIndex As Integer
                    Dim LineIndex As Integer

                    'Now add the database specified in the avail DB file list
                    SearchHeading = DatabaseObj(CDatabaseObject.dbcategoryEnum.dbcategoryEngineering).GetCategoryHeader(CDatabaseObject.dbcategoryEnum.dbcategoryEngineering)
                    ' A nonzero SearchErrorCode means the engineering heading was not found.
                    FindHeading(SearchFileNum, SearchHeading, SearchErrorCode, False, False)

                    If SearchErrorCode = 0 Then
                        Dim NumDBs As Integer

                        SearchHeading = "Number"
                        ReadNumberOfItems(SearchFileNum, SearchHeading, NumDBs, SearchErrorCode, False)
                        If SearchErrorCode = 0 Then
                            For SearchCount = 1 To NumDBs Step 1
                                SearchFileLine = LineInput(SearchFileNum)
                                ' Paths starting with "." are relative and are resolved through
                                ' BuildFilePath before the existence check.
                                If SearchFileLine.Substring(0, 1) = "." Then
                                    SearchFileLine = BuildFilePath(SearchFileLine, 1, 0)
                                End If
                                If FileExists(SearchFileLine) = True Then
                                    'Search upwards to see if engineering database has been included already, if so skip
                                    DBIndex = 0
                                    ' Option Compare Text makes this = comparison
                                    ' case-insensitive, so paths differing only in case count as
                                    ' the same database and only the first, lower-level entry is
                                    ' kept.
                                    For LineIndex = 1 To NumEngDBs Step 1
                                        If SearchFileLine = EngDBFilename(LineIndex) Then
                                            DBIndex = LineIndex
                                            Exit For
                                        End If
                                    Next LineIndex
                                    If DBIndex = 0 Then
                                        NumEngDBs = NumEngDBs + 1
                                        ReDim Preserve EngDBFilename(NumEngDBs)
                                        ReDim Preserve EngDBDescription(NumEngDBs)
                                        ReDim Preserve EngDBSourceType(NumEngDBs)
                                        ReDim Preserve EngDBIsPipeMatType(NumEngDBs)
                                        EngDBFilename(NumEngDBs) = SearchFileLine
                                        EngDBDescription(NumEngDBs) = GetDBName(SearchFileLine, False)
                                        EngDBSourceType(NumEngDBs) = dbsource
                                        EngDBIsPipeMatType(NumEngDBs) = False
                                    End If
                                End If
                            Next SearchCount
                        End If
                    Else
                        'For Arrow version 3.1, if there is no availdb.dat file, the database had better be in the .dat file
                        While EOF(SearchFileNum) = False
                            SearchFileLine = LineInput(SearchFileNum)
                            If FileExists(SearchFileLine) = True Then
                                NumEngDBs = NumEngDBs + 1
                                ReDim Preserve EngDBFilename(NumEngDBs)
                                ReDim Preserve EngDBDescription(NumEngDBs)
                                ReDim Preserve EngDBSourceType(NumEngDBs)
                                ReDim Preserve EngDBIsPipeMatType(NumEngDBs)
                                EngDBFilename(NumEngDBs) = SearchFileLine
                                EngDBDescription(NumEngDBs) = GetDBName(SearchFileLine, False)
                                EngDBSourceType(NumEngDBs) = dbsource
                                EngDBIsPipeMatType(NumEngDBs) = False
                            End If
                        End While
                    End If
                End If
                FileClose(SearchFileNum)
            End If
        Next dbsource

    End Sub

    '************************************************************************************************
    'Subroutine:  LoadAvailableEnergyCostDBs()
    '
    'Description: This routine loads up the array of available energy cost databases to select from
    '************************************************************************************************
    Friend Sub LoadAvailableEnergyCostDBs(ByRef ShowDBSourceLevel As CDatabaseObject.dbsourcetypeEnum, ByRef NumEnergyCostDBs As Integer, ByRef EnergyDBFilename() As String, ByRef EnergyDBDescription() As String, ByRef EnergyDBLibFile() As CDatabaseObject.dbsourcetypeEnum)

        Dim SearchFilename As String = ""
        Dim dbsource As CDatabaseObject.dbsourcetypeEnum

        If EXE_Mode = True Then On Error Resume Next

        ' This list never has internal or local user entries. ShowDBSourceLevel is not checked, so
        ' every level from Network to CFG is read.
        NumEnergyCostDBs = 0

        For dbsource = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork To CDatabaseObject.dbsourcetypeEnum.dbsourcetypeCFG Step 1

            If dbsource = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork Then SearchFilename = NetworkAvailDBFileName
            If dbsource = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser Then SearchFilename = UserAvailDBFileName

            Dim SearchFileNum As Integer = 0

            SearchFileNum = FreeFile()
            If FileExists(SearchFilename) = True Then
                FileOpen(SearchFileNum, SearchFilename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

                Dim SearchFileLine As String
                Dim SearchHeading As String
                Dim SearchErrorCode As Integer

                'Find the heading in the available database file for energy cost databases
                SearchHeading = DatabaseObj(1).GetCategoryHeader(CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost)
                FindHeading(SearchFileNum, SearchHeading, SearchErrorCode, False, False)
                Dim LineCount As Integer
                Dim LineIndex As Integer
                Dim DBIndex As Integer

                If SearchErrorCode = 0 Then
                    SearchHeading = "Number"
                    Dim NumDBs As Integer
                    ReadNumberOfItems(SearchFileNum, SearchHeading, NumDBs, SearchErrorCode, False)
                    If SearchErrorCode = 0 Then
                        For LineCount = 1 To NumDBs Step 1
                            SearchFileLine = LineInput(SearchFileNum)
                            ' Relative paths starting with "." are resolved before the existence
                            ' check.
                            If SearchFileLine.Substring(0, 1) = "." Then SearchFileLine = BuildFilePath(SearchFileLine, 1, 0)
                            If FileExists(SearchFileLine) = True Then
                                'Search upwards to see if Database has been included already, if so skip
                                DBIndex = 0
                                ' The comparison is case-insensitive under Option Compare Text,
                                ' and the first level that lists a file keeps it.
                                For LineIndex = 1 To NumEnergyCostDBs Step 1
                                    If SearchFileLine = EnergyDBFilename(LineIndex) Then
                                        DBIndex = LineIndex
                                        Exit For
                                    End If
                                Next LineIndex
                                If DBIndex = 0 Then
                                    NumEnergyCostDBs = NumEnergyCostDBs + 1
                                    ReDim Preserve EnergyDBFilename(NumEnergyCostDBs)
                                    ReDim Preserve EnergyDBDescription(NumEnergyCostDBs)
                                    ReDim Preserve EnergyDBLibFile(NumEnergyCostDBs)
                                    EnergyDBFilename(NumEnergyCostDBs) = SearchFileLine
                                    EnergyDBDescription(NumEnergyCostDBs) = GetDBName(SearchFileLine, False)
                                    ' Stores the source level the file was found at, not a file
                                    ' name.
                                    EnergyDBLibFile(NumEnergyCostDBs) = dbsource
                                End If
                            End If
                        Next LineCount
                    End If
                End If
                FileClose(SearchFileNum)
            End If
        Next dbsource

    End Sub

    '************************************************************************************************
    'Subroutine:  AddCustomCompData
    '
    'Description: Adds a custom junction component data and associates it with the specified junction 
    '             and adds it to the specified database.  Note: The calling routine should save off
    '             the junction and control object dispositions prior to call in case this routine              
    '             fails. 
    '
    'Arguments:
    '           DBIndex         - Index of database pipe is to be added to
    '           JctIndex        - Index of Junction component
    '           CompName        - Name of new component material
    '           LocalCustomJctIndex - Local indexed variable of global custom material variable 
    '                                 (to get name, customjmaterialIndex for error checking)
    '
    '           ErrorCode       - Standard error code variable (o - no error)
    '************************************************************************************************
    Friend Sub AddCustomCompData(ByRef DBIndex As Integer, ByRef JctIndex As Integer, ByRef CompName As String, _
                                ByRef LocalCustomJctIndex As Integer, ByRef ErrorCode As Integer)

        Dim ReadFileNum As Integer
        Dim LineIndex As Integer
        Dim NumCustomJctData As Integer
        Dim WriteFileName As String
        Dim WriteFileNum As Integer
        Dim DPipeError As String
        Dim StatData As String
        Dim CustomRawDataIndex As Integer

        'Determine what component type new comp data is being associated with
        Dim JunctionType As Integer
        JunctionType = JctObj(JctIndex).JctType
        'fix the custom material name for delimeters
        CompName = CommonStrings.Clean_String(CompName)

        ' All writes go to a temp copy, and the database is replaced only after the full rewrite,
        ' so a failed count read leaves it as it was.
        WriteFileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)           'Temporary file name for copying data
        WriteFileNum = FreeFile()
        FileOpen(WriteFileNum, WriteFileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)

        ReadFileNum = FreeFile()
        FileOpen(ReadFileNum, DatabaseObj(DBIndex).FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared, -1)

        'Look for the correct material type and then the correct data version
        StatData = ""                                                           'Error flag for custom periodic data
        ' Every line up to and including the custom header is copied trimmed, so the whole file is
        ' rewritten without leading or trailing spaces, not just the changed section.
        While (StatData.Trim <> AllJctTypeObj.GetCustomHeader(JunctionType) And EOF(ReadFileNum) = False)
            StatData = LineInput(ReadFileNum)
            StatData = StatData.Trim
            PrintLine(WriteFileNum, StatData)
        End While

        ' EOF here is taken to mean the section is missing, so a new section with a count of 1 is
        ' appended at the end of the file.
        If EOF(ReadFileNum) Then
            ' Adds a blank separator unless the last line read was already empty.
            If String.IsNullOrEmpty(StatData) = False Then
                PrintLine(WriteFileNum, " ")
            End If
            PrintLine(WriteFileNum, AllJctTypeObj.GetCustomHeader(JunctionType))
            PrintLine(WriteFileNum, "Number= 1")
        Else
            ' In the new-section path ErrorCode is never assigned, so on success it keeps the
            ' caller's value.
            ReadNumberOfItems(ReadFileNum, "Number", NumCustomJctData, ErrorCode, False)
            If ErrorCode <> 0 Then GoTo Error_Handler
            'Write the new number of custom data entries and copy the existing entries
            PrintLine(WriteFileNum, "Number= " + CommonStrings.ToSTR(NumCustomJctData + 1))
            For LineIndex = 1 To NumCustomJctData Step 1
                StatData = LineInput(ReadFileNum)
                PrintLine(WriteFileNum, StatData.Trim)
            Next LineIndex
        End If

        'Add a new local custom junction type object only if the global variable needed to be initially created
        'The index of custum pipes is equal to or greater that the local variable depending on if pipes already existed 
        '  or new ones were added
        If LocalCustomJctIndex = 0 Then
            NumCustomJcts = NumCustomJcts + 1
            ReDim Preserve CustomJctObj(NumCustomJcts)
            CustomJctObj(NumCustomJcts) = New CCustomJct
            With CustomJctObj(NumCustomJcts)

                'Set the properties of the new custom junction
                .JctType = JunctionType
                .CustomName = CompName
                'If junction is custom, set it's custom junction object number 
                ' and get the name of the custom database associated with the junction name.
                .DBSourceNum = DBIndex

            End With
        End If

        ' Write out junction data
        Print(WriteFileNum, CompName + "," + AppVersion + "," + CStr(JctObj(JctIndex).JctDataVersion))
        ' Pumps write one entry per configuration. "None" stands in when there is no raw data file
        ' name or the data set index is not above zero.
        If JunctionType = jcttypeEnum.jcttypePump Then
            With JctObj(JctIndex).JPump
                Print(WriteFileNum, "," + CommonStrings.ToSTR(.NumConfigs))
                For LineIndex = 1 To .NumConfigs
                    With .PumpConfig(LineIndex)
                        'Write the associated pump performance data use the name of the raw data 
                        '  to get the setting array 
                        If Not EmptyString(.RawDataFileName) Then
                            CustomRawDataIndex = COMPDATA.RawDataManager.GetDataSetIndex(.RawDataFileName)
                            If CustomRawDataIndex > 0 Then
                                Print(WriteFileNum, "," + RawDataManager(CustomRawDataIndex).BuildDataSetData(True))
                            Else
                                Print(WriteFileNum, ",None")
                            End If

                        Else
                            Print(WriteFileNum, ",None")
                        End If

                    End With
                Next LineIndex
            End With
        ElseIf (JctObj(JctIndex).RawDataFileName = "None") = False Then
            ' Write associated raw data for the junction.
            CustomRawDataIndex = 0
            If Not EmptyString(JctObj(JctIndex).RawDataFileName) Then
                CustomRawDataIndex = COMPDATA.RawDataManager.GetDataSetIndex(JctObj(JctIndex).RawDataFileName)
            End If
            If CustomRawDataIndex > 0 Then
                Print(WriteFileNum, "," + CommonStrings.ToSTR(1))
                Print(WriteFileNum, "," + RawDataManager(CustomRawDataIndex).BuildDataSetData(True))
            Else
                Print(WriteFileNum, "," + CommonStrings.ToSTR(0))
            End If
        Else
            ' A count of 0 means no raw data sets follow before the junction data.
            Print(WriteFileNum, "," + CommonStrings.ToSTR(0))
        End If

        PrintLine(WriteFileNum, JctObj(JctIndex).BuildData(True, False))
        ' The blank line separates the new entry from whatever follows in the file.
        PrintLine(WriteFileNum, " ")
        While EOF(ReadFileNum) = False
            StatData = LineInput(ReadFileNum)
            PrintLine(WriteFileNum, StatData.Trim)
        End While
        ' Both files must be closed before FileCopy, so the temp output is flushed and the
        ' database file is not held open while it is overwritten.
        FileClose(WriteFileNum)
        FileClose(ReadFileNum)

        'Copy any new data temp file to the dpipes file
        FileCopy(WriteFileName, COMPDATA.DatabaseObj(DBIndex).FileName)
        Kill(WriteFileName)

        ' Keeps a successful run from falling into the error handler.
        Exit Sub

        ' ******************** Error Handler ************************************
Error_Handler:

        FileClose(WriteFileNum)
        FileClose(ReadFileNum)
        Kill(WriteFileName)

        RebuildIndexes()

        Cursor.Current = Cursors.Default

        DPipeError = "Error adding custom component to database:" & vbCrLf & vbCrLf
        DPipeError = DPipeError & ErrorToString(Err.Number)
        ShowMessage(DPipeError, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        ' -1 tells the caller to restore the junction and control state it saved before the call.
        ErrorCode = -1
        Exit Sub

    End Sub

    Friend Sub AddCustomFluid(ByRef FluidObj As CFluid)

        Dim ReadFileNum, WFileNum As Integer
        Dim StatData As String
        Dim TempFileName As String
        Dim DBIndex As Integer
        Dim ScreenErr As String
        Dim LineIndex, NumLines As Integer
        Dim ErrorCode As Integer

        TempFileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)           'Temporary file name for copying data
        WFileNum = FreeFile()
        FileOpen(WFileNum, TempFileName, OpenMode.Output)
        ' Get DB index corresponding to the DB filename.
        DBIndex = GetDBIndex(GetDBName(UserData_FileName, False))
        ' Opening in Output mode creates the file, so it is done only when the user file is missing.
        If Not FileExists(UserData_FileName) Then
            'must be the first time a custom material was added
            ReadFileNum = FreeFile()
            FileOpen(ReadFileNum, UserData_FileName, OpenMode.Output)         'Create the file 
            FileClose(ReadFileNum)
        End If

        ReadFileNum = FreeFile()
        FileOpen(ReadFileNum, UserData_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared, -1)

        'Look for the correct database 
        StatData = ""                                                           'Error flag for custom data
        ' Copies lines through the engineering section header of the user file.
        While (StatData.Trim <> DatabaseObj(CDatabaseObject.dbcategoryEnum.dbcategoryEngineering).GetDBSectionHeader(1, False) And EOF(ReadFileNum) = False)
            StatData = LineInput(ReadFileNum)
            StatData = StatData.Trim
            PrintLine(WFileNum, StatData)
        End While

        'Write out header data
        'Write out new library 
        ' Add the custom db header if the database has been reached and the header has not been added.
        If EOF(ReadFileNum) Then
            If String.IsNullOrEmpty(StatData) = False Then
                PrintLine(WFileNum, " ")
            End If
            PrintLine(WFileNum, DatabaseObj(CDatabaseObject.dbcategoryEnum.dbcategoryEngineering).GetDBSectionHeader(1, False))
            PrintLine(WFileNum, "Number= 1")
        Else
            ReadNumberOfItems(ReadFileNum, "Number", NumLines, ErrorCode, False)
            If ErrorCode <> 0 Then GoTo ErrorHandler
            ' Write the new number of lines including the summary line 
            PrintLine(WFileNum, "Number= " & CommonStrings.ToSTR(NumLines + 1))

            ' Read and write out the original database entries.
            For LineIndex = 1 To NumLines Step 1
                StatData = LineInput(ReadFileNum)
                PrintLine(WFileNum, StatData.Trim)
            Next
        End If
        'Add the new fluid data
        NumCustomFluids = NumCustomFluids + 1
        ReDim Preserve CustomFluidObj(NumCustomFluids)
        CustomFluidObj(NumCustomFluids) = New CFluid()
        'Copy the fluid data into global database
        CustomFluidObj(NumCustomFluids).CopyMeFrom(FluidObj)
        'Set the db number to the fluid data
        CustomFluidObj(NumCustomFluids).DBSourceNum = DBIndex

        ' Set the index of the local fluid to the new index
        FluidObj.DBSourceNum = DBIndex

        ' Write the new fluid data.
        PrintLine(WFileNum, FluidObj.BuildData(False, False))

        ' Add the summary line to final database.
        PrintLine(WFileNum, " ")

        ' Finish reading the original database
        While EOF(ReadFileNum) = False
            StatData = LineInput(ReadFileNum)
            PrintLine(WFileNum, StatData.Trim)
        End While

        FileClose(WFileNum)
        FileClose(ReadFileNum)

        'Copy temp file to custom file
        FileCopy(TempFileName, UserData_FileName)
        Kill(TempFileName)
        ' Called only after the temp copy has replaced the user file.
        BackupFile(CPathObj.pathtypeEnum.pathtypeUserData)

        Exit Sub

        'Error handler
ErrorHandler:

        FileClose(WFileNum)
        FileClose(ReadFileNum)

        RebuildIndexes()

        Cursor.Current = Cursors.Default

        ScreenErr = "Error adding custom fluid to database:" & vbCrLf & vbCrLf
        ScreenErr = ScreenErr & ErrorToString(Err.Number)
        ShowMessage(ScreenErr, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        ' ErrorCode is local, so a failure reaches the caller only through the message shown.
        Exit Sub

    End Sub

End Module
