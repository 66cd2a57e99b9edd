Option Compare Text

#Region " Imports "

Imports GlobalMod
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports CommonStrings


#End Region




Partial Module CUSTOM

#Region " Custom Insulations and Flanges "

    ''' <summary>
    ''' Rewrites the database file through a temp file, then renames the matching in-memory custom
    ''' insulation. ErrorCode returns 0 on success and -1 when the section is missing or the count
    ''' cannot be read.
    ''' </summary>
    Friend Sub ChngCstmInsulationName(ByRef DBIndex As Integer, ByVal OldInsulationName As String, ByVal NewInsulationName As String, ByRef ErrorCode As Integer)
        'Description:Change custom insulation name in the insulation data file (in DB source file and in the users\data folder)
        Dim ExitDo As Boolean
        Dim FileNum As Integer, TempFileNum As Integer
        Dim Temp As String, TestString As String
        Dim LoopCount As Integer
        Dim StartIndex As Integer
        Dim TempFile As String
        Dim NumInsulations As Integer
        Dim Loop1 As Integer
        Dim StringErrorCode As Integer
        Dim Done As Boolean
        Dim StartPos As Integer
        Dim SectionHeaderString As String
        Dim CstmInsulationIndex As Integer
        Const ThisSub As String = "ChngCstmInsNameInFile"

        StartIndex = 0

        TempFile = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)
        TempFileNum = FreeFile()
        FileOpen(TempFileNum, TempFile, OpenMode.Output)

        'Open the file
        FileNum = FreeFile()
        FileOpen(FileNum, COMPDATA.DatabaseObj(DBIndex).FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        'Go to the correct section
        Temp = ""
        ' Every line up to and including the section header is copied trimmed to the temp file.
        ' The header text always comes from DatabaseObj(1), whichever file DBIndex opens.
        Do Until (Temp = COMPDATA.DatabaseObj(1).GetDBSectionHeader(16, False)) Or EOF(FileNum)
            Temp = LineInput(FileNum)
            Temp = Temp.Trim
            PrintLine(TempFileNum, Temp)
        Loop

        'Check to see if end of file
        If EOF(FileNum) Then
            'The section was not found, so exit the sub
            GoTo SubError
        End If

        'Get the number of custom insulations
        ReadNumberOfItems(FileNum, "Number", NumInsulations, ErrorCode, False)
        If ErrorCode <> 0 Then
            GoTo SubError
        End If
        ' A rename does not change the number of entries, so the count is written back as it was
        ' read.
        PrintLine(TempFileNum, "Number= " & ToSTR(NumInsulations))

        'Read the insulation names
        For Loop1 = 1 To NumInsulations
            Temp = LineInput(FileNum)
            StartPos = 1
            GetStringData(Temp, StartPos, StartIndex, TestString, StringErrorCode, True)
            If TestString = OldInsulationName Then
                ' Only the first OldInsulationName.Length characters of the untrimmed line are
                ' swapped for the new name, so the rest of the entry line is kept as it was; with
                ' an empty old name nothing is removed and the new name is put in front of the
                ' whole line.
                PrintLine(TempFileNum, NewInsulationName + Temp.Substring(If(String.IsNullOrEmpty(OldInsulationName), 0, OldInsulationName.Length)))
            Else
                PrintLine(TempFileNum, Temp.Trim)
            End If
        Next

        'Read to the end of the section
        Do Until EOF(FileNum)
            Temp = LineInput(FileNum)
            PrintLine(TempFileNum, Temp.Trim)
        Loop

        FileClose(TempFileNum)
        FileClose(FileNum)

        ' The database file is overwritten only after both files are closed and the whole file has
        ' been copied. Any failure before this point goes to SubError and leaves the database file
        ' unchanged.
        FileCopy(TempFile, COMPDATA.DatabaseObj(DBIndex).FileName)
        Kill(TempFile)
        'File is ok, so backup
        If COMPDATA.DatabaseObj(DBIndex).DBSourceType = sourcetypeEnum.sourcelocalmachine Then
            ' Only databases on the local machine are backed up after the change.
            BackupFile(CPathObj.pathtypeEnum.pathtypeUserData)
        End If

        ' An index of 0 means the name is not in the loaded list, so only the file is changed.
        CstmInsulationIndex = GetCustomInsulationIndex(OldInsulationName)

        If CstmInsulationIndex > 0 Then
            COMPDATA.CustomInsulationObj(CstmInsulationIndex).Name = NewInsulationName
        End If
        ErrorCode = 0

        'Exit the sub
        Exit Sub

' The temp file is deleted on this path, and the database file is never overwritten from it.
SubError:
        FileClose(TempFileNum)
        FileClose(FileNum)
        Kill(TempFile)

        ' The debugger stops here only outside EXE_Mode.
        If Not EXE_Mode Then Stop
        ErrorCode = -1
        'Exit the sub
        Exit Sub

    End Sub
    ''' <summary>
    ''' Uses the same temp-file rewrite as the rename. It then drops the entry from
    ''' COMPDATA.CustomInsulationObj and lowers NumCustomInsulations by one.
    ''' </summary>
    Friend Sub DelCstmInsulation(ByRef DBIndex As Integer, ByVal Insulationname As String)
        'Description:Delete a custom insulation
        Dim ExitDo As Boolean
        Dim FileNum As Integer, TempFileNum As Integer
        Dim Temp As String, TestString As String
        Dim LoopCount As Integer
        Dim StartIndex As Integer
        Dim TempFile As String
        Dim NumInsulations As Integer
        Dim Loop1 As Integer
        Dim ErrorCode As Integer
        Dim Done As Boolean
        Dim StartPos As Integer
        Dim SectionHeaderString As String
        Dim CstmInsulationIndex As Integer
        Const ThisSub As String = "DelCustomInsulation"

        StartIndex = 0

        TempFile = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)
        TempFileNum = FreeFile()
        FileOpen(TempFileNum, TempFile, OpenMode.Output)

        'Open the file
        FileNum = FreeFile()
        FileOpen(FileNum, COMPDATA.DatabaseObj(DBIndex).FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        'Go to the correct section
        Temp = ""
        Do Until (Temp = COMPDATA.DatabaseObj(1).GetDBSectionHeader(16, False)) Or EOF(FileNum)
            Temp = LineInput(FileNum)
            Temp = Temp.Trim
            PrintLine(TempFileNum, Temp)
        Loop

        'Check to see if end of file
        If EOF(FileNum) Then
            'The section was not found, so exit the sub
            GoTo SubError
        End If

        'Get the number of custom insulations
        ReadNumberOfItems(FileNum, "Number", NumInsulations, ErrorCode, False)
        If ErrorCode <> 0 Then
            GoTo SubError
        End If
        ' The count is written one lower than the count read, because the loop below drops the
        ' entry line that matches Insulationname. The name is expected to match exactly one entry.
        PrintLine(TempFileNum, "Number= " & ToSTR(NumInsulations - 1))

        'Read the insulation names
        For Loop1 = 1 To NumInsulations
            Temp = LineInput(FileNum)
            StartPos = 1
            GetStringData(Temp, StartPos, StartIndex, TestString, ErrorCode, True)
            If Not TestString = Insulationname Then
                PrintLine(TempFileNum, Temp.Trim)
            End If
        Next

        'Read to the end of the section
        Do Until EOF(FileNum)
            Temp = LineInput(FileNum)
            PrintLine(TempFileNum, Temp.Trim)
        Loop

        FileClose(TempFileNum)
        FileClose(FileNum)

        FileCopy(TempFile, COMPDATA.DatabaseObj(DBIndex).FileName)
        Kill(TempFile)
        'File is ok, so backup
        If COMPDATA.DatabaseObj(DBIndex).DBSourceType = sourcetypeEnum.sourcelocalmachine Then
            BackupFile(CPathObj.pathtypeEnum.pathtypeUserData)
        End If

        CstmInsulationIndex = GetCustomInsulationIndex(Insulationname)

        ' Removal moves the last entry into the freed slot, so the order of the array is not kept.
        ' For example, deleting index 2 of 5 puts entry 5 at index 2, clears slot 5 and shrinks
        ' the array to bounds 0..4.
        If CstmInsulationIndex > 0 Then
        COMPDATA.CustomInsulationObj(CstmInsulationIndex) = COMPDATA.CustomInsulationObj(COMPDATA.NumCustomInsulations)
        COMPDATA.CustomInsulationObj(COMPDATA.NumCustomInsulations) = Nothing
        COMPDATA.NumCustomInsulations = COMPDATA.NumCustomInsulations - 1
        ReDim Preserve COMPDATA.CustomInsulationObj(COMPDATA.NumCustomInsulations)
        End If

        'Exit the sub
        Exit Sub

SubError:
        FileClose(TempFileNum)
        FileClose(FileNum)
        Kill(TempFile)

        If Not EXE_Mode Then Stop
        'Exit the sub
        Exit Sub

    End Sub
    ''' <summary>
    ''' With InsulationIndex 0 the entry is found by name. If it is not found, the sub exits with
    ''' ErrFlag left unchanged. Any other index must lie within 1..NumCustomInsulations, or ErrFlag
    ''' is set to 1.
    ''' </summary>
    Friend Sub SetUpCustomInsulationData(ByRef Insulationname As String, ByRef InsulationObj As CInsulation, ByVal InsulationIndex As Integer, ByRef ErrFlag As Integer)
        Const ThisSub As String = "SetUpCustomInsData"
        Dim InsulationNameChanged As Boolean
        Dim CustomInsulationNameMatchFound As Boolean

        ' Errors are trapped only in EXE_Mode. Otherwise a runtime error is raised to the caller.
        If EXE_Mode Then On Error GoTo SubError

        If InsulationIndex = 0 Then
            'This is the normal mode of entry
            'make sure that insulation with this name exists
            InsulationIndex = GetCustomInsulationIndex(Insulationname)
            If InsulationIndex = 0 Then Exit Sub
            ' ErrFlag is set before SetUpCustomData, which receives it ByRef and may overwrite it.
            ErrFlag = 2
        Else
            'This mode of entry is used when changing the name
            If InsulationIndex < 0 Or InsulationIndex > COMPDATA.NumCustomInsulations Then
                'This is an error
                ErrFlag = 1
                Exit Sub
            End If
        End If

        'Set up data
        InsulationObj.CopyMeFrom(COMPDATA.CustomInsulationObj(InsulationIndex))
        InsulationObj.SetUpCustomData(ErrFlag)

        Exit Sub

SubError:
        If Not EXE_Mode Then Stop
    End Sub

    Friend Sub AddCustomFlange_DEAD()
    End Sub

    ''' <summary>
    ''' Rebuilds COMPDATA.CustomInsulationObj from every database whose field 16 is connected, in
    ''' database order. Each entry records the index of the database it came from.
    ''' </summary>
    Friend Sub ReadInsulationNames()

        'This routine is a subset of ReadCustomInsulations.  The intent of it is to quickly read
        ' the names of all custom insulations.  The only other piece of information that is read is the databasefile that the insulation comes from.
        'This routine is also used so that the current custom insulations can be displayed for both regular data editing and custom data editing.  The
        'data for the custom insulations is not loaded in either procedure; it is read when it is selected from the nav tree.
        Dim DBIndex As Integer
        Dim ErrorCode As Integer

        If EXE_Mode Then On Error GoTo SubError

        'Just delete the old insulation array of names
        Dim Loop1 As Integer
        ' Only the entries are released here. The array is resized again as each name is added.
        For Loop1 = COMPDATA.NumCustomInsulations To 1 Step -1
            COMPDATA.CustomInsulationObj(Loop1) = Nothing
        Next
        COMPDATA.NumCustomInsulations = 0

        Dim FileNum As Integer

        'Continue reading in insulations so long as there is more in the file
        Dim NumCustomInsulations As Integer
        Dim Temp As String
        Dim DBLoop As Integer

        For DBLoop = 1 To COMPDATA.NumDatabases
            If COMPDATA.DatabaseObj(DBLoop).IsDBFieldConnected(16) Then
                'Open the file
                FileNum = FreeFile()
                FileOpen(FileNum, COMPDATA.DatabaseObj(DBLoop).FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

                'Read to the correct data
                Dim Result As Boolean
                Dim StringToFind As String
                Dim TextFound As Boolean
                Dim GotoEndOfSection As Boolean
                Dim CheckTitleFirst As Boolean

                StringToFind = COMPDATA.DatabaseObj(1).GetDBSectionHeader(16, False)
                CheckTitleFirst = False 'look only for the text
                GotoEndOfSection = False
                FindHeading(FileNum, StringToFind, ErrorCode, CheckTitleFirst, GotoEndOfSection)
                If ErrorCode = 0 Then

                    'Load in the number of items
                    ReadNumberOfItems(FileNum, "Number", NumCustomInsulations, ErrorCode, False)

                    'If there are no custom insulations in the file, continue to the next file
                    If ErrorCode = 0 Then

                        'Read in the custom code insulation
                        For Loop1 = 1 To NumCustomInsulations
                            ' Input reads only the first comma-delimited field, the name. The
                            ' LineInput at the end of each pass throws away the rest of that line,
                            ' so both reads are needed to keep one entry per line.
                            Input(FileNum, Temp)

                            COMPDATA.NumCustomInsulations = COMPDATA.NumCustomInsulations + 1
                            ReDim Preserve COMPDATA.CustomInsulationObj(COMPDATA.NumCustomInsulations)
                            COMPDATA.CustomInsulationObj(COMPDATA.NumCustomInsulations) = New CInsulation

                            With COMPDATA.CustomInsulationObj(COMPDATA.NumCustomInsulations)
                                .Name = Temp
                                .DBSourceNum = DBLoop
                                ' Entries from code base and user default databases are marked
                                ' read-only. All other sources are marked editable.
                                If COMPDATA.DatabaseObj(DBLoop).DBSourceType = sourcetypeEnum.sourcecodebase Or COMPDATA.DatabaseObj(DBLoop).DBSourceType = sourcetypeEnum.sourceuserdefault Then
                                    'Read only for code base and user default databases
                                    .InsulationReadOnly = True
                                Else
                                    'For custom databases (that is, user databases that are not named User Default) mark the database as editable
                                    .InsulationReadOnly = False
                                End If
                                'Read all the data for the custom insulation
                                .SetUpCustomData(ErrorCode)

                            End With

                            Temp = LineInput(FileNum)
                        Next Loop1

                    End If
                End If

                'Close the file
                FileClose(FileNum)

            End If
        Next DBLoop

        Exit Sub

SubError:
        FileClose(FileNum)
        If Not EXE_Mode Then Stop
    End Sub

    ''' <summary>
    ''' With CustomIndex &gt; 0, JctObj(0) is built from the custom junction and copied into each
    ''' matching junction in JctIndexArray. That array is read from index 1 to NumJctsToChange.
    ''' </summary>
    Friend Sub UpdateCustomJcts(ByRef CustomIndex As Integer, ByRef NumJctsToChange As Integer, ByRef JctIndexArray() As Integer, ByRef CustomDataAlreadyLoaded As Boolean, Optional ByRef Create0thObject As Boolean = True)
        '+
        'Description:Updates all custom junctions with the same database index and custom name as the input *application* junctions.
        ' This U procedure takes the type of junction corresponding to the input index and searches the
        ' rest of the application junction array for matches.  The input junctions, which may correspond to
        ' multiple networks (e.g., after global run) and to multiple that are currently displayed on canvases,
        ' are used because this procedure is called ONLY when the custom check box is checked for the current selection(s).
        '-

        Dim JctType As Integer
        Dim ErrorCode As Integer
        Dim CustomNameMatchFound As Boolean
        Dim CustomName As String
        Dim PumpLoop As Integer
        Dim Loop1 As Integer
        Dim ItemBool As Boolean
        Dim Dialogtitle As String
        Dim TempItem As String, LastFileName As String
        Dim TempItemArray() As String
        ' All values stay False, and the array is sized to the scenario's parent junction count
        ' for UpdateScenarioJct.
        Dim NewValues(COMPDATA.ScenarioMgr.NumParentJcts) As Boolean
        Const ThisSub As String = "UpdateCustomJcts"

        If EXE_Mode Then On Error GoTo SubError

        If NumJctsToChange = 0 Then Exit Sub

        If CustomIndex > 0 Then

            JctType = COMPDATA.CustomJctObj(CustomIndex).JctType

            ' Slot 0 is rebuilt as a fresh junction of the custom type. It is destroyed at the end
            ' only when it was created here.
            If Create0thObject Then
                COMPDATA.DestroyJctObject(0, False, ErrorCode, True)
                COMPDATA.CreateJctObject("", 0, JctType, False, ErrorCode)
            End If

            ' Custom data is loaded here only if the caller has not loaded it, and in that case it
            ' is unloaded at the end. This keeps the caller's loaded state as it was.
            If Not CustomDataAlreadyLoaded Then
                COMPDATA.CustomJctObj(CustomIndex).SetUpCustomData(ErrorCode, "")
            End If

            'Copy the custom junction information to the internal junction
            JctObj(0).SetInternalToCustomJct(COMPDATA.CustomJctObj(CustomIndex))
            JctObj(0).CustomName = COMPDATA.CustomJctObj(CustomIndex).CustomName

            ' A pump uses one raw data set per configuration. Other junctions use set 1 only.
            If JctType = jcttypePump Then
                For Loop1 = 1 To COMPDATA.CustomJctObj(CustomIndex).NumRawDataSets
                    If COMPDATA.CustomJctObj(CustomIndex).IsThereRawData(Loop1) Then
                        COMPDATA.SetRawData(COMPDATA.CustomJctObj(CustomIndex)(Loop1), 1)
                    End If
                Next Loop1
            Else
                If COMPDATA.CustomJctObj(CustomIndex).IsThereRawData(1) Then
                    COMPDATA.SetRawData(COMPDATA.CustomJctObj(CustomIndex)(1), 1)
                End If
            End If

            CustomName = COMPDATA.CustomJctObj(CustomIndex).CustomName
        Else
            CustomName = "None"
            ' Without a custom index, the type comes from whatever JctObj(0) already holds.
            JctType = JctObj(0).JctType
        End If

        'Copy the information from JctObj(0) to all custom junctions of its type and name
        Dim JctLoop As Integer
        'Note:  This loop should go through ALL the data set indices
        Dim TempJct As CJctCommon
        For JctLoop = 1 To NumJctsToChange
            TempJct = JctObj(JctIndexArray(JctLoop))
            ' A negative CustomIndex applies JctObj(0) to every listed junction of the type,
            ' whatever its custom name. With an index of 0 only junctions whose custom name is
            ' "None" match.
            If TempJct.JctType = JctType And (TempJct.CustomName = CustomName Or CustomIndex < 0) Then
                If JctType = jcttypePump Then

                    ' The raw data names for each configuration are saved before CopyMeFrom
                    ' overwrites the junction. The saved names are needed later to move the
                    ' data-set references from the old files to the new ones.
                    ReDim TempItemArray(TempJct.JPump.NumConfigs)
                    'For each configuration, set TempItemArray = RawDataName()
                    For PumpLoop = 1 To TempJct.JPump.NumConfigs
                        TempItemArray(PumpLoop) = TempJct.JPump.PumpConfig(PumpLoop).RawDataFileName

                        If TempItemArray(PumpLoop) <> "None" Then

                            'Change the current raw data name to "None" and remove the reference
                            COMPDATA.RawDataManager.RemoveRawDataReference(TempItemArray(PumpLoop), TempJct.Number, COMPDATA.ScenarioMgr.CurrentNumber)
                            LastFileName = "None"
                            COMPDATA.RawDataManager.ChangeRawDataRefsOnDataSetChange(TempJct.Number, 1, TempItemArray(PumpLoop), LastFileName)

                        End If
                    Next PumpLoop 'For each configuration, set TempItemArray = RawDataName()

                    If JctObj(0).JctOptimizationLevel = OptionLevel.optimizedDevice Then
                        JctObj(0).SpecificJunctionType.CopyOptimizationData(TempJct.SpecificJunctionType)
                    End If

                    'First copy all the information from JctObj(0) to all the custom junctions of its type and name
                    'Note that the raw data refcounts have been changed and any tracked raw data assignments are lost
                    'after this copy (but they are re-loaded next), but the network junctions are different objects and
                    'still reference the old file name
                    TempJct.CopyMeFrom(JctObj(0), AllCopyOptions.DontCopyData)

                    ' The configuration count can change with the copy, so the saved names are
                    ' resized and kept. Any new slot is empty, and the loop below turns it into
                    ' "None".
                    ReDim Preserve TempItemArray(TempJct.JPump.NumConfigs)

                    'Set the first item in the list to the raw data pointed to by the network junction
                    'For each configuration of each custom pump, re-load the raw data name from the custom junction
                    For PumpLoop = 1 To TempJct.JPump.NumConfigs
                        If CustomIndex >= 0 AndAlso COMPDATA.CustomJctObj(CustomIndex).IsThereRawData(PumpLoop) Then

                            COMPDATA.RawDataManager.RemoveRawDataReference(TempJct.JPump.PumpConfig(PumpLoop).RawDataFileName, TempJct.Number, COMPDATA.ScenarioMgr.CurrentNumber)
                            'Reset refkey to the value from the CustomJct data set
                            TempJct.JPump.PumpConfig(PumpLoop).RawDataFileName = COMPDATA.CustomJctObj(CustomIndex)(PumpLoop).RefKey
                            TempJct.JPump.UpdateRawDataRefs(TempJct.JPump.PumpConfig(PumpLoop).RawDataFileName, TempJct.Number)

                        End If
                    Next PumpLoop

                    'Now this raw data effects main scenario data
                    With COMPDATA.ScenarioMgr
                        ' The scenario is updated with the new raw data before the data-set
                        ' references are moved below.
                        .Scenario(.CurrentNumber).UpdateScenarioJct(JctIndexArray(JctLoop), NewValues, False)
                    End With

                    'Change the raw data name to be the original raw data file name in the raw data classes
                    'RawDataCollection:  This collection has an entry for each junction that *references* raw data files
                    '                    junctions load or unload raw data in the collection depending on their type
                    For PumpLoop = 1 To TempJct.JPump.NumConfigs
                        If TempItemArray(PumpLoop) = "" Then TempItemArray(PumpLoop) = "None"
                        COMPDATA.RawDataManager.ChangeRawDataRefsOnDataSetChange(TempJct.Number, 1, TempItemArray(PumpLoop), TempJct.JPump.PumpConfig(PumpLoop).RawDataFileName)
                    Next PumpLoop

                Else
                    'Non-pump custom junctions that have raw data

                    ReDim TempItemArray(1)

                    'Note this change in rawdata for this junction
                    TempItemArray(1) = TempJct.RawDataFileName

                    If JctObj(0).JctOptimizationLevel = OptionLevel.optimizedDevice Then
                        JctObj(0).SpecificJunctionType.CopyOptimizationData(TempJct.SpecificJunctionType)
                    End If

                    TempJct.CopyMeFrom(JctObj(0), AllCopyOptions.DontCopyData)
                    TempJct.UpdatePipeAreaForLoss(diaChangeEnum.diaInput)

                    'If the raw data is changing to None, then remove the reference to the current raw data
                    If TempItemArray(1) <> "None" Then
                        COMPDATA.RawDataManager.RemoveRawDataReference(TempItemArray(1), TempJct.Number, COMPDATA.ScenarioMgr.CurrentNumber)
                    End If

                    'Reset refkey to the value from the CustomJct data set
                    If COMPDATA.CustomJctObj(CustomIndex).IsThereRawData(1) Then
                        TempJct.RawDataFileName = COMPDATA.CustomJctObj(CustomIndex)(1).RefKey
                        ' References are refreshed only when the old or the new raw data name is
                        ' not "None". A change from "None" to "None" needs no update.
                        If Not (COMPDATA.CustomJctObj(CustomIndex)(1).RefKey = "None") Or Not (TempItemArray(1) = "None") Then
                            TempJct.UpdateRawDataRefs()
                            With COMPDATA.ScenarioMgr
                                .Scenario(.CurrentNumber).UpdateScenarioJct(JctIndexArray(JctLoop), NewValues, False)
                            End With
                            COMPDATA.RawDataManager.ChangeRawDataRefsOnDataSetChange(TempJct.Number, 1, TempItemArray(1), TempJct.RawDataFileName)
                        End If
                    End If

                End If

            End If
            TempJct = Nothing
        Next JctLoop

        If CustomIndex > 0 Then
            'Unload custom junction data
            If Not CustomDataAlreadyLoaded Then
                COMPDATA.CustomJctObj(CustomIndex).UnloadCustomData()
            End If

            If Create0thObject Then
                COMPDATA.DestroyJctObject(0, False, ErrorCode, True)
            End If
        End If
        'Exit the sub
        Exit Sub

SubError:

    End Sub

    ''' <summary>
    ''' Returns 0 when the material is not found, or when an error is trapped in EXE_Mode. As an
    ''' example, a NonCylinder1 of 12 whose units convert at 1/12 gives 1.0.
    ''' </summary>
    Friend Function GetMaterialDuctWidth_Feet(ByRef Material As String, ByRef MSize As String, ByRef MType As String) As Single

        If EXE_Mode Then On Error GoTo SubError

        Dim MaterialIndex As Integer, MSizeIndex As Integer, MTypeIndex As Integer
        PIPEMod.GetPipeMST(Material, MSize, MType, MaterialIndex, MSizeIndex, MTypeIndex)

        If MaterialIndex = 0 Then
            GetMaterialDuctWidth_Feet = 0
            Exit Function
        End If

        With COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(MSizeIndex).PipeType(MTypeIndex)
            GetMaterialDuctWidth_Feet = .NonCylinder1 * Convert_To_Feet(.NonCylinder1Units)
        End With

        Exit Function
SubError:
        If Not EXE_Mode Then Stop
    End Function
    ''' <summary>
    ''' Same rules as the width, using NonCylinder2 and its units.
    ''' </summary>
    Friend Function GetMaterialDuctHeight_Feet(ByRef Material As String, ByRef MSize As String, ByRef MType As String) As Single
        If EXE_Mode Then On Error GoTo SubError

        Dim MaterialIndex As Integer, MSizeIndex As Integer, MTypeIndex As Integer
        PIPEMod.GetPipeMST(Material, MSize, MType, MaterialIndex, MSizeIndex, MTypeIndex)

        If MaterialIndex = 0 Then
            GetMaterialDuctHeight_Feet = 0
            Exit Function
        End If

        With COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(MSizeIndex).PipeType(MTypeIndex)
            GetMaterialDuctHeight_Feet = .NonCylinder2 * Convert_To_Feet(.NonCylinder2Units)
        End With

        Exit Function
SubError:
        If Not EXE_Mode Then Stop
    End Function

    ''' <summary>
    ''' Entry 0, "All Cost Databases", stands for no filter. The other entries carry their database
    ''' index. Only cost and imported databases are listed, and when ItemType is not 0 only those
    ''' with that field connected.
    ''' </summary>
    Friend Sub LoadCostDBCombo(ByVal LocalCombo As AFTComboBox, ByVal ItemType As Integer)
        'Description:Load the list of databases into the input combo box with the input item type

        With LocalCombo
            Dim ItemIndex As Integer, Index As Integer
            .BindStart()
            .AFTListAdd("All Cost Databases", 0)
            For ItemIndex = 1 To COMPDATA.NumDatabases
                If COMPDATA.DatabaseObj(ItemIndex).DBCategory = DBCategoryEnum.Cost_dataDB Or COMPDATA.DatabaseObj(ItemIndex).DBCategory = DBCategoryEnum.Imported_dataDB Then
                    If ItemType = 0 Then
                        'add all cost objects
                        .AFTListAdd(COMPDATA.DatabaseObj(ItemIndex).Description, ItemIndex)
                    Else
                        If COMPDATA.DatabaseObj(ItemIndex).IsDBFieldConnected(ItemType) Then
                            .AFTListAdd(COMPDATA.DatabaseObj(ItemIndex).Description, ItemIndex)
                        End If
                    End If
                End If
            Next
            .BindEnd()
        End With
    End Sub
    ''' <summary>
    ''' Builds a "|"-separated list with "All Cost Databases" first, for example "All Cost
    ''' Databases|A|B". It uses the same filter as LoadCostDBCombo.
    ''' </summary>
    Friend Function LoadCostDBGridCombo(ByVal ItemType As Integer) As String
        'Description: Load the list of descriptions of cost databases into the list
        ' for a grid combo when the grid cell is selected (i.e.. for the calculator control)

        Dim ItemIndex As Integer
        Dim CombinedString As String
        Const ThisSUb As String = "LoadCostDBGridCombo"

        Dim Separator As String = "|"

        CombinedString = "All Cost Databases"

        For ItemIndex = 1 To COMPDATA.NumDatabases
            With COMPDATA.DatabaseObj(ItemIndex)
                If .DBCategory = DBCategoryEnum.Cost_dataDB Or .DBCategory = DBCategoryEnum.Imported_dataDB Then
                    If ItemType = 0 Then
                        CombinedString = CombinedString + Separator + .Description
                    Else
                        If .IsDBFieldConnected(ItemType) Then
                            CombinedString = CombinedString + Separator + .Description
                        End If
                    End If
                End If
            End With
        Next

        LoadCostDBGridCombo = CombinedString

    End Function

#End Region

End Module
