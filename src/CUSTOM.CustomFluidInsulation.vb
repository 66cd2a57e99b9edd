Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Convert
Partial Module CUSTOM


	Friend Sub ChngCstmFluidName(ByRef DBIndex As Integer, ByVal OldFluidName As String, ByVal NewFluidName As String, ByRef ErrorCode As Integer)
		'------------------------------------------------------------------------------------------
		' CUSTOM module
		' Purpose: Change the name of a custom fluid in the database file
		'-------------------------------------------------------------------------------------------


		'---------------------------- CChngCstmFluidName --------------------------------
		Dim Number As Integer
		Dim NumberOfFluids As Integer
		Dim i As Integer
		Dim StrPtr As Integer
		Dim FluidName As String
		Dim ReadErr As Integer
		Dim DeleteIndex As Integer
		Dim tempFileName As String
		Dim tfi As Integer
		Dim fi As Integer
		Dim DataLine As String


		StrPtr = 0

		' Write the changes to a local temp file, then copy it over the original
		tempFileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)
		tfi = FreeFile()
		FileOpen(tfi, tempFileName, OpenMode.Output)

		' Open original file
		fi = FreeFile()
		' The original is opened shared for reading while the temp copy is written.
		FileOpen(fi, DatabaseObj(DBIndex).FileName, OpenMode.Input, Share:=OpenShare.Shared)


		' Find the Fluid section

		DataLine = ""
		' The header is always looked up through DatabaseObj(1), whatever DBIndex is. Every line
		' up to and including the header is trimmed and copied to the temp file.
		Do Until DataLine = DatabaseObj(1).GetDBSectionHeader(1) Or EOF(fi)
			DataLine = LineInput(fi)
			DataLine = DataLine.Trim()
			PrintLine(tfi, DataLine)
		Loop

		' Reaching end of file here means no fluid section was found, so the original file is
		' never replaced.
		If EOF(fi) Then
			GoTo ChngCstmFluidName_Err
		End If

		ReadNumberOfItems(fi, "Number", NumberOfFluids, ErrorCode)
		If ErrorCode Then
			GoTo ChngCstmFluidName_Err
		End If


		PrintLine(tfi, "Number= " & ToSTR(NumberOfFluids))


		' Loop through the fluids and find the one with OldFluidName
		For Number = 1 To NumberOfFluids   ' do all in file

			' This expects exactly NumberOfFluids record lines after the Number line. A larger
			' count makes LineInput fail at end of file.
			DataLine = LineInput(fi)

			i = 1
			GetStringData(DataLine, i, StrPtr, FluidName, ReadErr, True)

			' Option Compare Text makes this match ignore case, and every record with the old name
			' is renamed. The rename keeps the untrimmed line after the old name's length, so it
			' assumes the name starts at column 0: "Oil, 1.2" renamed to "Brine" becomes "Brine,
			' 1.2".
			If FluidName <> OldFluidName Then
				' Just write it to the temp file
				PrintLine(tfi, DataLine.Trim())
			Else
				' Found the fluid we want to change.
				' Change the name and write it to the temp file

				PrintLine(tfi, NewFluidName & DataLine.Substring(If(String.IsNullOrEmpty(OldFluidName), 0, OldFluidName.Length)))
			End If

		Next Number

		' Writing the reset of the database

		Do Until EOF(fi)
			DataLine = LineInput(fi)
			PrintLine(tfi, DataLine.Trim())
		Loop

		' Close the files
		FileClose(tfi)
		FileClose(fi)

		' The original is overwritten only after both files are closed. Any earlier exit leaves it
		' unchanged.
		FileCopy(tempFileName, DatabaseObj(DBIndex).FileName)
		Kill(tempFileName)


		' Only network-user databases are backed up after a change.
		If DatabaseObj(DBIndex).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser Then
			BackupFile(CPathObj.pathtypeEnum.pathtypeUserData)
		End If
		' Change the fluidname in the CustomFluidObj
		' This maintains consistency between the database and the internal object.
		DeleteIndex = GetCustomFluidIndex(OldFluidName)
		' The in-memory object is updated only when the old name is found. An index of 0 means it
		' was not found.
		If DeleteIndex > 0 Then
			CustomFluidObj(DeleteIndex).FluidName = NewFluidName
		End If

		' ErrorCode is 0 on success and -1 on the read-error path.
		ErrorCode = 0
		Exit Sub

		'  Error handling code.

ChngCstmFluidName_Err: 'Reading error

		FileClose(tfi)
		FileClose(fi)

		' Outside EXE mode this breaks into the debugger before returning.
		If Not EXE_Mode Then
			Stop
		End If
		ErrorCode = -1
		Exit Sub

	End Sub
	Friend Sub ChangeCustomFluidData(ByRef DBIndex As Integer, ByRef FluidObj As CFluid, ByRef OldNameForChanges As String)
		'------------------------------------------------------------------------------------------
		' CUSTOM module
		' Purpose: Change a custom fluid data from the database file to fluid object
		'-------------------------------------------------------------------------------------------


		'---------------------------- ChangeCustomFluidData --------------------------------
		Dim Number As Integer
		Dim NumberOfFluids As Integer
		Dim StrPtr As Integer
		Dim ReadErr As Integer
		Dim FluidName As String

		Dim ErrMsg As String
		Dim Result As Integer

		Dim CstmFlsIndx As Integer ' CustomFluids Index in Array

		Dim i As Integer
		Dim tempFileName As String
		Dim tfi As Integer
		Dim fi As Integer
		Dim DataLine As String


		StrPtr = 0

		' Write the changes to a local temp file, then copy it over the original
		tempFileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)
		tfi = FreeFile()
		FileOpen(tfi, tempFileName, OpenMode.Output)


		' Open original file
		fi = FreeFile()
		FileOpen(fi, DatabaseObj(DBIndex).FileName, OpenMode.Input, Share:=OpenShare.Shared)


		DataLine = ""
		Do Until DataLine = DatabaseObj(1).GetDBSectionHeader(1) Or EOF(fi)
			DataLine = LineInput(fi)
			DataLine = DataLine.Trim()
			PrintLine(tfi, DataLine)
		Loop

		If EOF(fi) Then
			GoTo ChangeCustomFluidData_FileErr
		End If

		ReadNumberOfItems(fi, "Number", NumberOfFluids, ReadErr)
		If ReadErr Then
			GoTo ChangeCustomFluidData_FileErr
		End If

		PrintLine(tfi, "Number= " & ToSTR(NumberOfFluids))

		' Loop through the fluids until you get to the one you want to modify
		For Number = 1 To NumberOfFluids

			DataLine = LineInput(fi)

			i = 1
			GetStringData(DataLine, i, StrPtr, FluidName, ReadErr, True)

			' The matching record is replaced whole by FluidObj.BuildData(), but only FluidName is
			' copied to the in-memory object below.
			If FluidName <> OldNameForChanges Then
				' Just write it to the temp file
				PrintLine(tfi, DataLine.Trim())
			Else
				' Found the fluid we want to change.
				' Build the data string from the given object and write it to the temp file

				PrintLine(tfi, FluidObj.BuildData()) 'call build data
			End If

		Next Number

		Do Until EOF(fi)
			DataLine = LineInput(fi)
			PrintLine(tfi, DataLine.Trim())
		Loop

		' Close the files
		FileClose(tfi)
		FileClose(fi)

		FileCopy(tempFileName, DatabaseObj(DBIndex).FileName)
		Kill(tempFileName)


		If DatabaseObj(DBIndex).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser Then
			BackupFile(CPathObj.pathtypeEnum.pathtypeUserData)
		End If
		' Change the fluidname in the CustomFluidObj
		' This maintains consistency between the database and the internal object.
		CstmFlsIndx = GetCustomFluidIndex(OldNameForChanges)
		If CstmFlsIndx > 0 Then
			CustomFluidObj(CstmFlsIndx).FluidName = FluidObj.FluidName
		End If
		Exit Sub


		'  Error handling code.

ChangeCustomFluidData_FileErr: 'Toss out the fluid that did not fully load!

		FileClose(tfi)
		FileClose(fi)
		' On failure the indexes are rebuilt and the cursor is reset before the user sees the
		' message.
		RebuildIndexes()
		Cursor.Current = Cursors.Default
		ErrMsg = "Error changing custom fluid in database:" & vbNewLine & vbNewLine & ErrorToString(Err.Number)
		ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
		ReadErr = -1
	End Sub
	Friend Sub LoadDBJctsIntoList(ByRef LocalList As AFTListBox, ByRef DBIndex As Integer, ByRef JctType As Integer, ByRef AddNoneToList As Boolean)
		'------------------------------------------------------------------------------------------
		' CUSTOM module
		' PURPOSE:  to load the list of Junctions from the specified Database and JunctionType into
		'           the list box
		' VERSION:  as of 11/23/01 this documentation was added.
		' Argument:  Database Name:Name of the database to be read from

		'-------------------------------------------------------------------------------------------

		Dim i As Integer
		Dim NumOrderedNames As Integer
		Dim OrderedIndex As Integer
		Dim NumJcts As Integer
		Dim NumHistoricalData As Integer = 0
		Dim First_Custom_Jct As Integer
		Dim Last_Custom_Jct As Integer

		' In EXE mode errors are ignored, so a bad entry is skipped instead of stopping the list.
		If EXE_Mode Then On Error Resume Next

		LocalList.BindStart()

		' Get the index of the first custom jct
		First_Custom_Jct = 1 + NumHistoricalData

		' Get the index of the last custom jct
		Last_Custom_Jct = NumCustomJcts + NumHistoricalData

		' Load the custom data
		For i = First_Custom_Jct To Last_Custom_Jct
			With CustomJctObj(i)
				If .JctType = JctType Then
					' A DBIndex of 0 lists matching junctions from every database.
					If .DBSourceNum = DBIndex Or DBIndex = 0 Then
						' The item data is the CustomJctObj index, so callers can read the
						' junction back.
						LocalList.AFTListAdd(.CustomName, i)
					End If
				End If
			End With
		Next i


		LocalList.BindEnd()

		' "None" with data -1 is added only when the list is still empty after binding.
		If LocalList.AFTList.Count = 0 And AddNoneToList Then
			LocalList.AFTListAdd("None", -1)
		End If

		' Nothing is left selected.
		LocalList.SelectedIndex = -1

	End Sub

	Friend Sub LoadAvailableCostDBs(ByRef NumCostDBs As Integer, ByRef CostDBFilename() As String, ByRef CostDBType() As CDatabaseObject.dbcategoryEnum, ByRef CostDBDescription() As String, ByRef CostDBEngLinkFilename() As String, ByRef CostDBEngLinkDesc() As String, ByRef CostDBLibFile() As CDatabaseObject.dbsourcetypeEnum)
		'------------------------------------------------------------------------------------------
		' CUSTOM module
		' PURPOSE:  to read the Cost file (=libavail.mcf) in order to get a list of all available Cost DBs
		' INPUT PARAMETERS:
		'       NumCostDBs - The length of each of the ... arrays
		' OUTPUT PARAMETERS:
		'       CostDBFilename() - Filename of each Cost DB
		'       CostDBType() - Type of each Cost DB
		'       CostDBDescription() - DB description for each DB
		'-------------------------------------------------------------------------------------------

		Dim FileName As String
		Dim DBLibType As CDatabaseObject.dbsourcetypeEnum
		Dim FileNum As Integer
		Dim Number As Integer
		Dim X As CDatabaseObject.dbcategoryEnum
		Dim z As Integer
		Dim Header As String
		Dim TempString As String
		Dim ErrorCode As Integer
		Dim DBIndex As Integer
		Dim NumberOfCostDBs As Integer
		Dim StrPtr As Integer = 1
		Dim DBSeperator As Integer = 0
		Dim DBType As Integer
		Dim DBName As String
		Dim FileOK As Boolean
		Dim use_DB As Boolean
		Dim Means_Database As Boolean

		If EXE_Mode Then On Error Resume Next

		' Network files are read before user files, so a DB listed in both keeps its network entry
		' because of the duplicate check below.
		For DBLibType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork To CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser
			If DBLibType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork Then FileName = NetworkAvailDBFileName
			If DBLibType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser Then FileName = UserAvailDBFileName


			FileNum = FreeFile()

			If FileExists(FileName) Then

				FileOpen(FileNum, FileName, OpenMode.Input, Share:=OpenShare.Shared)

				X = CDatabaseObject.dbcategoryEnum.dbcategoryCost
				' If the cost heading is missing, this file is skipped but still closed at the
				' bottom of the loop.
				FindHeading(FileNum, DatabaseObj(1).GetCategoryHeader(X), ErrorCode)

				If ErrorCode = 0 Then

					ReadNumberOfItems(FileNum, "Number", NumberOfCostDBs, ErrorCode)

					If ErrorCode = 0 Then

						' Now read the DB data from the file

						For z = 1 To NumberOfCostDBs
							Header = LineInput(FileNum)
							' StrPtr restarts at 1 for each line. After the filename is read it
							' points at the following fields.
							StrPtr = 1
							GetStringData(Header, StrPtr, DBSeperator, TempString, ErrorCode, True)

							use_DB = True
							Means_Database = False
							' A filename containing ".mcd" marks a Means database. It is dropped
							' when MeansCostDataAvailable is false.
							If TempString.IndexOf(".mcd") >= 0 Then
								Means_Database = True
								If Not MeansCostDataAvailable Then
									use_DB = False
								End If
							End If

							If use_DB Then
								' Entries whose file is missing are skipped silently.
								If FileExists(TempString) Then

									' See if we already know about this DB
									' Don't add it if so.
									DBIndex = 0
									' Existing entries, including ones passed in by the caller,
									' are compared without regard to case because of Option
									' Compare Text. The arrays are 1-based and slot 0 is unused.
									For DBType = 1 To NumCostDBs
										If TempString = CostDBFilename(DBType) Then
											DBIndex = DBType
											Exit For
										End If
									Next DBType

									If DBIndex = 0 Then
										' If not then increment the number of DBs
										NumCostDBs = NumCostDBs + 1
										'Then redimension each of the arrays
										ReDim Preserve CostDBFilename(NumCostDBs)
										ReDim Preserve CostDBType(NumCostDBs)
										ReDim Preserve CostDBDescription(NumCostDBs)
										ReDim Preserve CostDBEngLinkFilename(NumCostDBs)
										ReDim Preserve CostDBEngLinkDesc(NumCostDBs)
										ReDim Preserve CostDBLibFile(NumCostDBs)
										CostDBFilename(NumCostDBs) = TempString
										If Means_Database Then
											CostDBType(NumCostDBs) = CDatabaseObject.dbcategoryEnum.dbcategoryMeansCostData   ' Means Databases
										Else
											CostDBType(NumCostDBs) = CDatabaseObject.dbcategoryEnum.dbcategoryCost 'Cost Databases
										End If

										' The second and third fields of the same line give the
										' engineering link filename and its description.
										GetStringData(Header, StrPtr, DBSeperator, CostDBEngLinkFilename(NumCostDBs), ErrorCode, True)
										GetStringData(Header, StrPtr, DBSeperator, CostDBEngLinkDesc(NumCostDBs), ErrorCode, True)

										CostDBDescription(NumCostDBs) = GetDBName(CostDBFilename(NumCostDBs), Means_Database)
										CostDBLibFile(NumCostDBs) = DBLibType
									End If
								End If
							End If

						Next z

					End If

				End If

			End If
			FileClose(FileNum)
		Next DBLibType

	End Sub
    Friend Sub AddCustomInsulation(ByRef InsulationObj As CInsulation)
        'Purpose: add a new (custom) Insulation object with the supplied data to the database
        'Inputs: InsluationObj. A constant reference to the Insulation object with data critical to adding it to the database
        'Notes:  - All error handling should happen prior to Calling this function. If it gets called, it is assumed that
        '          the data is good and need to be added.
        'Dependents:  - CDatabaseObject
        Const MODULE_NAME As String = "AddCustomInsulation"
        Dim DBIndex As Integer
        Dim DBName As String
        Dim FileNum As Integer
        Dim Number As Integer
        Dim y As Integer
        Dim ReadErr As Integer
        Dim tempFileName As String
        Dim fi As Integer
        Dim DataLine As String
        Dim tempFIPath As CPathObj.pathtypeEnum

        tempFileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)
        fi = FreeFile()
        FileOpen(fi, tempFileName, OpenMode.Output)

        ' All Custom Insulation will be added to the UserData.mdb
        'get the db name and get the db index
        DBName = GetDBName(UserData_FileName)
        DBIndex = GetDBIndex(DBName)

        ' This creates an empty file, so the read open below always finds one.
        If Not FileExists(UserData_FileName) Then
            ' create database file
            FileNum = FreeFile()
            FileOpen(FileNum, UserData_FileName, OpenMode.Output)
            ' Close it so several read/writes can use it
            FileClose(FileNum)
        End If

        FileNum = FreeFile()
        FileOpen(FileNum, UserData_FileName, OpenMode.Input, access:=OpenAccess.Read)


        DataLine = ""
        ' The line is trimmed before it is compared with the custom material header.
        Do Until (DataLine.Trim = DatabaseObj(1).GetDBSectionHeader(CDatabaseObject.dbcategoryEnum.dbcategoryCustomMaterial) Or EOF(FileNum))
            DataLine = LineInput(FileNum)
            DataLine = DataLine.Trim()
            PrintLine(fi, DataLine)
        Loop

        ' If there is no section, a blank separator line, the header and "Number= 1" are appended.
        ' The new record then goes at the end.
        If EOF(FileNum) Then
            If Not String.IsNullOrEmpty(DataLine) Then PrintLine(fi, " ")
            ' Add the first Insulation.
            PrintLine(fi, DatabaseObj(1).GetDBSectionHeader(CDatabaseObject.dbcategoryEnum.dbcategoryCustomMaterial))
            PrintLine(fi, "Number= 1")
            GoTo WriteCustomMaterial
        End If

        ReadNumberOfItems(FileNum, "Number", Number, ReadErr)
        If ReadErr Then
            GoTo AddCustomMaterial_Err
        End If

        ' The count is raised by one because the new record is written after the existing ones and
        ' before the rest of the file.
        PrintLine(fi, "Number= " & ToSTR(Number + 1))

        For y = 1 To Number   ' all
            DataLine = LineInput(FileNum)
            PrintLine(fi, DataLine.Trim())
        Next y

WriteCustomMaterial:
        ' The in-memory array grows before the file is written, and both copies get the same
        ' DBSourceNum.
        NumCustomInsulations += 1
        ReDim Preserve CustomInsulationObj(NumCustomInsulations)
        CustomInsulationObj(NumCustomInsulations) = New CInsulation
        With CustomInsulationObj(NumCustomInsulations)
            .CopyMeFrom(InsulationObj)
            .DBSourceNum = DBIndex
        End With
        InsulationObj.DBSourceNum = DBIndex
        InsulationObj.SetUpCustomData(ReadErr)
        PrintLine(fi, InsulationObj.BuildData())
        ' A blank line follows the new record.
        PrintLine(fi, " ")

        Do Until EOF(FileNum)
            DataLine = LineInput(FileNum)
            PrintLine(fi, DataLine.Trim())
        Loop

        FileClose({fi})
        FileClose({FileNum})
        FileCopy(tempFileName, UserData_FileName)
        Kill(tempFileName)
        tempFIPath = CPathObj.pathtypeEnum.pathtypeUserData
        ' Unlike the edit routines, adding always backs up the user data.
        BackupFile(tempFIPath)
        Exit Sub


AddCustomMaterial_Err:
        FileClose({fi})
        FileClose({FileNum})
        RebuildIndexes()
        Cursor.Current = Cursors.Default
        Dim ErrMsg As String
        ErrMsg = "Error adding custom Insulation to database:" & vbNewLine & vbNewLine & ErrorToString(Err.Number)
        ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
    End Sub
    Friend Sub ChangeCustomInsulationData(ByRef DBIndex As Integer, ByRef InsulationObj As CInsulation, ByRef OldNameForChanges As String)
        'Objective: modifies a existing custom Insulation in the database
        'Inputs:   DBIndex
        '          InsulatioObjn reference. The new object.  This is just used to write the new data, so no net changes to the object happen.
        '          OldNameForChanges.  type String. The original custom Insulation name to search for to change.
        'Results: 	-modifies the custom Insulation (name, whatever) in the database and the internal arrat (same name, though)

        Const MODULE_NAME As String = "ModifyCustomInsulation"
        Dim cstmsIndx As Integer
        Dim Number As Integer
        Dim tempFileName As String
        Dim fi As Integer
        Dim DataLine As String
        Dim NumberOfPipes As Integer
        Dim StrPtr As Integer = 0
        Dim ReadErr As Integer
        Dim FileNum As Integer
        Dim y As Integer
        Dim CstmMatlName As String
        Dim ErrMsg As String
        Dim tempFIPath As CPathObj.pathtypeEnum

        tempFileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)
        fi = FreeFile()
        FileOpen(fi, tempFileName, OpenMode.Output)

        ' Open original file
        FileNum = FreeFile()


        FileOpen(FileNum, DatabaseObj(DBIndex).FileName, OpenMode.Input, Share:=OpenShare.Shared)

        ' Find the Insulation section

        DataLine = ""
        Do Until DataLine = DatabaseObj(1).GetDBSectionHeader(CDatabaseObject.dbcategoryEnum.dbcategoryCustomMaterial) Or EOF(FileNum)
            DataLine = LineInput(FileNum)
            DataLine = DataLine.Trim()
            PrintLine(fi, DataLine)
        Loop

        If EOF(FileNum) Then
            GoTo ModifyCustomMaterial_Err
        End If

        ReadNumberOfItems(FileNum, "Number", NumberOfPipes, ReadErr)
        If ReadErr Then
            GoTo ModifyCustomMaterial_Err
        End If

        PrintLine(fi, "Number= " & ToSTR(NumberOfPipes))


        ' Loop through the Insulation until you get to the one you want to modify
        For Number = 1 To NumberOfPipes   ' do all in file

            DataLine = LineInput(FileNum)

            y = 1
            GetStringData(DataLine, y, StrPtr, CstmMatlName, ReadErr, True)

            ' The match ignores case because of Option Compare Text. Every matching record is
            ' rewritten from InsulationObj.
            If CstmMatlName <> OldNameForChanges Then
                ' Just write it to the temp file
                PrintLine(fi, DataLine.Trim())
            Else
                ' Found the Insulation we want to change.
                ' Build the data string from the given object
                PrintLine(fi, InsulationObj.BuildData()) 'call build data
            End If

        Next Number

        Do Until EOF(FileNum)
            DataLine = LineInput(FileNum)
            PrintLine(fi, DataLine.Trim())
        Loop

        FileClose({fi})
        FileClose({FileNum})
        FileCopy(tempFileName, DatabaseObj(DBIndex).FileName)
        Kill(tempFileName)


        If DatabaseObj(DBIndex).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser Then
            tempFIPath = CPathObj.pathtypeEnum.pathtypeUserData
            BackupFile(tempFIPath)
        End If
        cstmsIndx = GetCustomInsulationIndex(OldNameForChanges)
        ' Only Name is carried into the in-memory insulation. Its other data stays as loaded.
        If cstmsIndx > 0 Then CustomInsulationObj(cstmsIndx).Name = InsulationObj.Name
        Exit Sub

ModifyCustomMaterial_Err:
        FileClose({fi})
        FileClose({FileNum})
        RebuildIndexes()
        Cursor.Current = Cursors.Default
        ErrMsg = "Error changing custom Insulation in database:" & vbNewLine & vbNewLine & ErrorToString(Err.Number)
        ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        ReadErr = -1
    End Sub
    Friend Function GetCustomInsulationIndex(ByVal Insulationname As String) As Integer

        If EXE_Mode Then On Error Resume Next

        ' Names are upper-cased on both sides, so the match ignores case. The first match wins and
        ' 0 means none was found.
        Insulationname = ToUpperAFT(Insulationname)
        For i As Integer = 1 To NumCustomInsulations
            If ToUpperAFT(CustomInsulationObj(i).Name) = Insulationname Then
                GetCustomInsulationIndex = i
                Exit Function
            End If
        Next
        Return 0
    End Function
End Module
