' Reads one scenario's fluid settings and database connections from an open project file into two
' string dictionaries, then upgrades entries written by older application versions. Each reader
' first tries the shared section heading for scenario 1 and falls back to the heading built from
' the scenario number and Name. Any lines found are pulled into the dictionary by
' ReturnLinesStoredAsDictionary, which takes no file argument and so depends on the heading load
' just before it. The fluid reader only rewrites dictionary keys and values. The connection reader
' can also rewrite old internal pipe database files on disk before it rebuilds the connection
' strings.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class CScenario

	''' <summary>
	''' Holds the fluid section as key-to-value strings. Keys keep the spelling used in the file, so
	''' the code finds keys by scanning with ToUpperAFT rather than by a direct dictionary lookup.
	''' </summary>
	Private mvarSysPropData As New Dictionary(Of String, String)
	''' <summary>
	''' Holds the database connection section as key-to-value strings, one entry per connection plus
	''' a count entry.
	''' </summary>
	Private mvarDBConnection As New Dictionary(Of String, String)
	
	''' <summary>
	''' Loads the fluid section for ScenarioNum and applies any version upgrades in order: version 2
	''' fields, then the sulfur spelling, then the pressure key. ErrLocation names this step while
	''' it runs and is cleared only when the sub reaches its end.
	''' </summary>
	Friend Sub ReadScenarioFluids_Arrow(ByRef FileNum As Integer, ByRef ScenarioNum As Integer, ByRef OrigFileAppNum As GlobalMod.appNumbers, ByRef OrigFileVer As Single, ByRef ErrLocation As String)
        ' In EXE mode a failing statement is skipped and reading goes on, so a bad line leaves
        ' partly upgraded data rather than stopping the load.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim NumFluidDataLines As Integer
        Dim StartPosition As Long
        Dim DisplayDecimals As Integer
        Dim ConversionToUsed As String
        Dim Fluid As CFluid
        Dim Mode As Integer
        Dim FluidDesc As String
        Dim StateModel As Integer
        Dim EnthalpyModel As Integer
        Dim SearchKey As String = ""
        Dim FluidNameKey As String = ""
        Dim DBConnectionType As Integer
        Dim NewFractionUnitsKey As String
        Dim key As String
        Dim StateModelKey As String = ""
        Dim oldkey As String
        Dim AtmosPressKey As String = ""
        ErrLocation = "Scenario Fluids"

        ' Scenario 1 may be stored under the shared heading; the per-scenario heading is tried
        ' only when the shared one gives no lines.
        If ScenarioNum = 1 Then

            READMOD.NEWLoadHeadingData(FileNum, "[FLUID DATA]", NumFluidDataLines, False, False, True)
            If NumFluidDataLines = 0 Then
                READMOD.NEWLoadHeadingData(FileNum, "[FLUID DATA -- SCENARIO #" & ToSTR(ScenarioNum) _
                        & " -- " & Name & "]", NumFluidDataLines, False, False, True)
            End If
        Else
            READMOD.NEWLoadHeadingData(FileNum, "[FLUID DATA -- SCENARIO #" & ToSTR(ScenarioNum) _
                  & " -- " & Name & "]", NumFluidDataLines, False, False, True)
        End If
        ' The dictionary is cleared only when lines were found, so a missing section leaves
        ' whatever it already held.
        If NumFluidDataLines > 0 Then
            mvarSysPropData.Clear()
            ReturnLinesStoredAsDictionary(mvarSysPropData)
        End If

        ' The version 2 upgrade renames and rebuilds several entries; its steps depend on
        ' DBConnectionType, which is set first.
        If OrigFileAppNum = appNumbers.appNumberArrow And OrigFileVer = 2 Then
            'version 2 to version 3
            'FLUID DATABASE SOURCE not Fraction Units changed
            'Fluid Fraction Units fold added
            SearchKey = ""
            ' The first key that matches "FLUID DATABASE SOURCE" in any letter case is used.
            For Each key In mvarSysPropData.Keys
                If ToUpperAFT(key) = "FLUID DATABASE SOURCE" Then
                    SearchKey = key
                    Exit For
                End If
            Next
            If SearchKey = "" Then
            Else
                DBConnectionType = CInteger(mvarSysPropData.Item(SearchKey))
                ' A stored source of 0 is treated as source 2, so "0" is written back as "2". When
                ' no source key exists, DBConnectionType stays 0 and neither fluid conversion
                ' branch below runs.
                If DBConnectionType = 0 Then DBConnectionType = 2
                mvarSysPropData.Item(SearchKey) = ToSTR(DBConnectionType)
            End If

            SearchKey = ""
            For Each key In mvarSysPropData.Keys
                If ToUpperAFT(key) = "FRACTION UNITS" Then
                    SearchKey = key
                    Exit For
                End If
            Next
            If SearchKey = "" Then
            Else
                ' The value moves to the key "Fraction Units Type". Dictionary.Add raises an error
                ' if that key is already present.
                NewFractionUnitsKey = mvarSysPropData.Item(SearchKey)
                mvarSysPropData.Remove(SearchKey)
                mvarSysPropData.Add("Fraction Units Type", NewFractionUnitsKey)
            End If

            'Change Fluid Line
            SearchKey = ""
            ' The fluid line is taken to be the first key whose upper-case form begins with
            ' "FLUID".
            For Each StateModelKey In mvarSysPropData.Keys
                If ToUpperAFT(StateModelKey).StartsWith("FLUID") Then
                    SearchKey = StateModelKey
                    Exit For
                End If
            Next
            ' With no fluid line, StateModel and EnthalpyModel keep their default of 0 and are
            ' still added below.
            If SearchKey = "" Then GoTo SkipOldFluidConversion
            ' Removes " (Simplified)" from a "Steam (Simplified)" fluid name.
            If mvarSysPropData.Item(SearchKey).IndexOf("Steam (Simplified)") >= 0 Then mvarSysPropData.Item(SearchKey) = ReplaceStringWithString(mvarSysPropData.Item(SearchKey), " (Simplified)", "", False)

            ' StartPosition is a one-based cursor that each GetStringData or GetIntegerData call
            ' moves past the field it reads.
            StartPosition = 1
            If DBConnectionType = 1 Then 'database
                ' Field 1 is the fluid description. The loop then reads and discards fields 2
                ' through 11, using DisplayDecimals only as a counter. Fields 12 and 13 become the
                ' state and enthalpy models.
                GetStringData(mvarSysPropData.Item(SearchKey), StartPosition, GlobalMod.sepTypeEnum.SepTypeComma, FluidDesc, Mode, True)
                For DisplayDecimals = 2 To 11
                    GetStringData(mvarSysPropData.Item(SearchKey), StartPosition, GlobalMod.sepTypeEnum.SepTypeComma, ConversionToUsed, Mode, True)
                Next
                GetIntegerData(mvarSysPropData.Item(SearchKey), StartPosition, GlobalMod.sepTypeEnum.SepTypeComma, StateModel, Mode)
                GetIntegerData(mvarSysPropData.Item(SearchKey), StartPosition, GlobalMod.sepTypeEnum.SepTypeComma, EnthalpyModel, Mode)
                Fluid = Nothing
                Fluid = New CFluid
                ' A description that matches a custom fluid is set up from custom data. Otherwise
                ' the whole old line is parsed as a built-in fluid.
                If GetCustomFluidIndex(FluidDesc) > 0 Then
                    SetUpCustomFluidData(FluidDesc, Fluid, 0, Mode)
                Else 'built in fluid database
                    Fluid.ReadInArrow2FluidString(mvarSysPropData.Item(SearchKey))
                End If
                ' Both models are zeroed before the fluid line is rebuilt in the new format with
                ' BuildData.
                Fluid.StateModel_NOTUSED = 0   'none
                Fluid.EnthalpyModel_NOTUSED = 0  'complex
                mvarSysPropData.Item(SearchKey) = Fluid.BuildData(False, False)
            ElseIf DBConnectionType = 2 Then
                ' The line is normalised to comma separators, so tabs become commas. The first
                ' field is then taken as the fluid name.
                mvarSysPropData.Item(SearchKey) = RemoveFluidComma(mvarSysPropData.Item(SearchKey), "", True)
                mvarSysPropData.Item(SearchKey) = ReplaceStringWithString(mvarSysPropData.Item(SearchKey), Chr(9), ",", False)
                GetStringData(mvarSysPropData.Item(SearchKey), StartPosition, GlobalMod.sepTypeEnum.SepTypeComma, FluidNameKey, Mode, True)
                ' RightX is given the name length plus one for the separator, and the new line is
                ' assembled in front of what it returns.
                mvarSysPropData.Item(SearchKey) = RightX(mvarSysPropData.Item(SearchKey), FluidNameKey.Length + 1)
                key = FluidNameKey
                key = key & "," & ToSTR(2)
                key = key & ",0,0,deg. F"
                ' For a fluid named Water, the rebuilt line begins "Water,2,0,0,deg. F," and is
                ' followed by the remaining old fields.
                mvarSysPropData.Item(SearchKey) = key & "," & mvarSysPropData.Item(SearchKey)
            End If
SkipOldFluidConversion:
            ' Both model entries are added on every version 2 path. They stay 0 unless the
            ' database branch read them.
            mvarSysPropData.Add("StateModel", ToSTR(StateModel))
            mvarSysPropData.Add("EnthalpyModel", ToSTR(EnthalpyModel))

        End If

        'Sulfer to Sulfur conversion for 4 to 5
        If OrigFileAppNum = appNumbers.appNumberArrow And OrigFileVer <= 4 Then
            ' Only the first fluid-like key is checked. Every "Sulfer" in its value becomes
            ' "Sulfur".
            FluidNameKey = ""
            For Each StateModelKey In mvarSysPropData.Keys
                If ToUpperAFT(StateModelKey).StartsWith("FLUID") Then
                    FluidNameKey = StateModelKey
                    Exit For
                End If
            Next
            If FluidNameKey = "" Then
            Else
                If mvarSysPropData.Item(FluidNameKey).IndexOf("Sulfer") >= 0 Then mvarSysPropData.Item(FluidNameKey) = ReplaceStringWithString(mvarSysPropData.Item(FluidNameKey), "Sulfer", "Sulfur", False)
            End If
        End If

        ' Change ATMOSPHERIC PRESSURE to AMBIENT PRESSURE for files before version 5
        If (OrigFileAppNum = appNumbers.appNumberArrow Or OrigFileAppNum = appNumbers.appNumberTitan) And OrigFileVer < 5 Then
            ' This applies to Arrow and Titan files before version 5. The entry is re-added under
            ' "AMBIENT PRESSURE" with its value unchanged.
            AtmosPressKey = ""
            For Each key In mvarSysPropData.Keys
                If ToUpperAFT(key) = "ATMOSPHERIC PRESSURE" Then
                    AtmosPressKey = key
                    Exit For
                End If
            Next
            If AtmosPressKey = "" Then
            Else
                ' oldkey holds the entry's value, not a key.
                oldkey = mvarSysPropData.Item(AtmosPressKey)
                mvarSysPropData.Remove(AtmosPressKey)
                mvarSysPropData.Add("AMBIENT PRESSURE", oldkey)
            End If

        End If


        ' Clearing ErrLocation tells the caller that this section finished.
        ErrLocation = ""
        Exit Sub
	End Sub
	
    ''' <summary>
    ''' Loads the connection section. For Mercury and Titan files up to version 7, each connected
    ''' default internal database is checked. If its file still describes itself as the old internal
    ''' database, its pipe cost records are converted into a new file that replaces the original.
    ''' The connection string is then rebuilt from the updated CDatabaseObject.
    ''' </summary>
    Friend Sub ReadScenarioDBConnections(ByRef FileNum As Integer, ByRef ScenarioNum As Integer, ByRef OrigFileAppNum As GlobalMod.appNumbers, ByRef OrigFileVer As Single, ByRef ErrLocation As String)
        '**************************************************************
        'Applicability:
        'EXE and OCX
        '
        'Task:
        'Read the scenario's database connections
        '
        'Remarks:
        '**************************************************************

        Dim NewFileKey As String
        Dim ParseStatus As Integer
        Dim CurrentLine As Int32
        Dim TotalDBLines As Integer
        Dim i As Int32
        Dim j As Int32
        Dim FileIndex As Int32
        Dim Returnval As Integer
        Dim Fileinsertvalue As Boolean = False
        Dim OldPipeMaterial As String
        Dim OldPointType As String
        Dim OldFluidType As String
        Dim NewPipeMaterial As String
        Dim NewPointType As String
        Dim NewFluidType As String
        Dim NumberOfPipeDatabases As Integer
        Dim HoldString As String
        Dim DBObject As CDatabaseObject
        Dim EngIndex2 As Integer

        ' This is the receive buffer for GetPrivateProfileString, so longer descriptions are cut
        ' to its capacity.
        Dim retstr As New System.Text.StringBuilder(128)
        Dim workSTR As String
        Dim BackupFileNum As Integer
        Dim Numlines As Integer

        ' In EXE mode errors are skipped. Otherwise an error during file conversion jumps to
        ' CloseDBFiles once that handler is enabled.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ErrLocation = "Scenario Database Connections"

        'get total database lines
        TotalDBLines = 0

        If ScenarioNum = 1 Then

            READMOD.NEWLoadHeadingData(FileNum, "[DATABASE CONNECTIONS]", TotalDBLines, False, False, True)

            If TotalDBLines = 0 Then
                'Converts projects prior to Mercury version 8.
                READMOD.NEWLoadHeadingData(FileNum, "[DATABASE CONNECTIONS -- SCENARIO #" & ToSTR(ScenarioNum) _
                           & " -- " & Name & "]", TotalDBLines, False, False, True)
            End If
        Else
            READMOD.NEWLoadHeadingData(FileNum, "[DATABASE CONNECTIONS -- SCENARIO #" & ToSTR(ScenarioNum) _
                       & " -- " & Name & "]", TotalDBLines, False, False, True)
        End If

        'get total database connections and read it in
        If TotalDBLines > 0 Then
            ReturnLinesStoredAsDictionary(mvarDBConnection)
        End If

        ' Files at or below version 7 are converted.
        If (OrigFileAppNum = appNumbers.appNumberMercury Or OrigFileAppNum = appNumbers.appNumberTitan) And OrigFileVer <= 7 Then
            ' Convert old internal pipe database connections for Titan and Mercury files before version 8.
            For Each DBKey As String In New List(Of String)(mvarDBConnection.Keys)
                ' The loop walks a copy of the keys so it can assign new values to the dictionary
                ' while enumerating. The database count entry is skipped.
                If Not ToUpperAFT(DBKey) = "NUMBER OF DATABASES" Then
                    DBObject = New CDatabaseObject
                    DBObject.ParseDBInfo(mvarDBConnection.Item(DBKey), "")
                    If DBObject.IsDBFieldConnected(12) Then
                        If DBObject.DBParentDesc = "AFT DEFAULT INTERNAL DATABASE" Then
                            ' The description is read from the file name placed under the project
                            ' folder, while the existence check and the file operations use
                            ' DBObject.FileName as stored.
                            NewFileKey = (GetFolderPathOnly(ProjectPathName) & "\" & DBObject.FileName)
                            If FileExists(DBObject.FileName) Then
                                'get the database description.
                                Numlines = GetPrivateProfileString("GENERAL", "EngDataDescription", "NONE", retstr, retstr.Capacity, NewFileKey)
                                If retstr.ToString().Trim() = "AFT DEFAULT INTERNAL DATABASE" Then
                                    'old internal database can be off the internal database types.
                                    'open old database file.
                                    FileIndex = FreeFile()
                                    ' In non-EXE mode any error from here until the files are
                                    ' closed goes to CloseDBFiles, which closes both files and
                                    ' rethrows.
                                    If Not EXE_Mode Then On Error GoTo CloseDBFiles
                                    FileOpen(FileIndex, DBObject.FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                                    'open a new temp database file.
                                    BackupFileNum = FreeFile()
                                    ' The converted copy is written beside the original with
                                    ' "-new" appended to the name.
                                    FileOpen(BackupFileNum, DBObject.FileName & "-new", OpenMode.Output)
                                    Fileinsertvalue = False
                                    workSTR = ""
                                    'copy data until you get to the pipe data section.
                                    Do Until (workSTR = "[PIPE COST DATA]") Or (EOF(FileIndex))
                                        workSTR = LineInput(FileIndex)
                                        workSTR = workSTR.Trim
                                        PrintLine(BackupFileNum, workSTR)
                                    Loop
                                    'only go into the loop if you find the key.
                                    If workSTR = "[PIPE COST DATA]" Then
                                        Fileinsertvalue = True
                                        workSTR = LineInput(FileIndex)
                                        workSTR = workSTR.Trim
                                        PrintLine(BackupFileNum, workSTR)
                                        ' The line after the heading is copied as is. The first
                                        ' eight characters are dropped, and the rest is read as
                                        ' the record count.
                                        workSTR = workSTR.Substring(8)
                                        NumberOfPipeDatabases = CInteger(workSTR)
                                        Dim NewDBRecordedFlag As Boolean = False
                                        For j = 1 To NumberOfPipeDatabases
                                            workSTR = LineInput(FileIndex)
                                            CurrentLine = 1
                                            ' Each record starts with an index, pipe material,
                                            ' fluid type and point type. After these reads
                                            ' CurrentLine points at the first remaining field.
                                            GetIntegerData(workSTR, CurrentLine, GlobalMod.sepTypeEnum.SepTypeComma, EngIndex2, ParseStatus)
                                            GetStringData(workSTR, CurrentLine, GlobalMod.sepTypeEnum.SepTypeComma, OldPipeMaterial, ParseStatus, True)
                                            GetStringData(workSTR, CurrentLine, GlobalMod.sepTypeEnum.SepTypeComma, OldFluidType, ParseStatus, True)
                                            GetStringData(workSTR, CurrentLine, GlobalMod.sepTypeEnum.SepTypeComma, OldPointType, ParseStatus, True)
                                            'HoldString contains the conversion values if needbe.
                                            HoldString = workSTR
                                            NewPipeMaterial = OldPipeMaterial
                                            NewFluidType = OldFluidType
                                            NewPointType = OldPointType
                                            'bypass any pipe material not on the list.
                                            Call ConvertOldAFTMaterial(NewPipeMaterial, NewFluidType, NewPointType)
                                            ' A record is rebuilt only when the material changes.
                                            ' A change to the fluid or point type alone leaves the
                                            ' original line.
                                            If NewPipeMaterial <> OldPipeMaterial Then
                                                HoldString = EngIndex2.ToString
                                                HoldString = HoldString & "," & NewPipeMaterial.Trim
                                                HoldString = HoldString & "," & NewFluidType.Trim
                                                HoldString = HoldString & "," & NewPointType.Trim
                                                ' CurrentLine is one-based, so subtracting one gives
                                                ' the zero-based start of the fields after the point
                                                ' type.
                                                HoldString = HoldString & "," & workSTR.Substring(CurrentLine - 1)
                                            Else
                                                'write in old string unchanged
                                            End If
                                            PrintLine(BackupFileNum, HoldString)
                                            'this will be the first new pipe material record added to the table
                                            'so we can use it to set up the parent file name and description.
                                            If Not NewDBRecordedFlag Then
                                                DBObject.ResetParentConnectionOnConvert(NewPipeMaterial & ".dat", NewPipeMaterial)
                                                NewDBRecordedFlag = True
                                            End If
                                        Next
                                    End If
                                    'If [PIPE COST DATA] is not found anywhere in the file then copy it and close up shop.
                                    'close original file.
                                    FileClose(FileIndex)
                                    'close temp file
                                    FileClose(BackupFileNum)
                                    If Not EXE_Mode Then On Error GoTo 0
                                    ' A full path is passed because WritePrivateProfileString
                                    ' looks for a bare file name in the Windows directory.
                                    NewFileKey = System.IO.Path.GetFullPath(DBObject.FileName & "-new")
                                    Returnval = WritePrivateProfileString("GENERAL", "EngDataFileName", DBObject.DBParentFileName, NewFileKey)
                                    Returnval = WritePrivateProfileString("GENERAL", "EngDataDescription", DBObject.DBParentDesc, NewFileKey)
                                    ' The original is kept as "-old", then deleted and replaced by
                                    ' the converted copy.
                                    FileCopy(DBObject.FileName, DBObject.FileName & "-old")
                                    Kill(DBObject.FileName)
                                    FileCopy(DBObject.FileName & "-new", DBObject.FileName)
                                Else
                                    'new internal databases can be off the internal database types.
                                    'do nothing
                                    'everything is ok as it is.

                                End If
                            Else
                                DBObject.ResetParentConnectionOnConvert(retstr.ToString.Trim & ".dat", retstr.ToString.Trim)
                            End If
                            ' The connection entry is replaced with the string built from the
                            ' updated object.
                            mvarDBConnection.Item(DBKey) = DBObject.BuildDBString
                        End If
                    End If
                End If
            Next
        End If

        ErrLocation = ""
        Exit Sub
' The exception is captured before the files are closed. BackupFileNum is closed only if it was
' assigned, because an error can occur before the backup file is opened.
CloseDBFiles:
        Dim DBFileErr As Exception = Err.GetException()
        FileClose(FileIndex)
        If BackupFileNum > 0 Then FileClose(BackupFileNum)
        Throw DBFileErr
    End Sub
End Class
