' Reads unit preferences and workspace flow-symbol settings from keyed ini lines through
' READMOD.GetInputLine, and keeps the recent-file and recent-fluid lists that are written back to
' the ini file and shown on the File menu. LoadUserUnitPrefOnly opens the ini file and finds the
' unit-settings section before handing off to UnitPrefRead, which fills COMPDATA.ParameterData and
' then calls ReadUnitConfig. Update_INI_Data runs the ini writers in a fixed order, and it
' refreshes RecentFluidList from the project fluids just before that list is written.
' Update_INI_LastFiles moves the current project to the top of the four-slot LastFile list, and
' Update_LastFileOnMenus turns that list into menu items.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Partial Module IOFILES

    'reads the ini file for unit preferences
    Public Sub UnitPrefRead(ByRef AllRequired As Integer, ByRef ErrLocation As String, Optional OnlyResetIfSameUnitSystem As Boolean = False)
        Dim ArrayCount As Integer
        Dim DataString As String
        Dim NumRead As Integer
        Dim NumArray As Integer
        Dim UnitFamily As Integer
        Dim ContainerArray As Integer
        ' GetInputLine reports through NumRead whether the key was found, and each read below is
        ' skipped when NumRead is 0, so missing keys leave the current values unchanged.
        NumRead = 0
        ErrLocation = ""

        ' Custom units are cleared and read again before any preferred unit is read, so the family
        ' and index checks further down run against the custom units just loaded.
        RemoveAllCustomUnits()
        ReadCustomUnits(ErrLocation)

        ' When AllRequired is nonzero, a missing key ends the read at once, and ErrLocation keeps
        ' whatever GetInputLine left in it so the caller can report it.
        Call READMOD.GetInputLine("Unit System", NumRead, DataString, ErrLocation)
        'UPGRADE_WARNING: Couldn't resolve default property of object AllRequired. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If NumRead = 0 And AllRequired Then Exit Sub

        ' In this mode the stored unit system is compared, not overwritten, and a missing line
        ' counts as a mismatch because NumRead = 0 falls to the Else branch.
        If OnlyResetIfSameUnitSystem Then
            If NumRead > 0 And COMPDATA.ParameterData.UnitSystem = CInteger(DataString) Then
                'OK to read
            Else
                ' For example, if the file says 1 and ParameterData.UnitSystem is 2, the sub
                ' returns here with this message, and nothing after it is read, including
                ' preferred units and ReadUnitConfig.
                ErrLocation = "Unit System does not match"
                Exit Sub
            End If
        Else
            ' In normal mode the file's unit system replaces the current one, and later defaults
            ' for invalid preferred units are chosen from this value.
            If NumRead > 0 Then COMPDATA.ParameterData.UnitSystem = CInteger(DataString)
        End If

        Call READMOD.GetInputLine("SI Defaults", NumRead, DataString, ErrLocation)
        'UPGRADE_WARNING: Couldn't resolve default property of object AllRequired. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If NumRead = 0 And AllRequired Then Exit Sub
        ' The SI default gets the same match-or-stop check as the unit system, so both must agree
        ' before preferred units are reloaded.
        If OnlyResetIfSameUnitSystem Then
            If NumRead > 0 And COMPDATA.ParameterData.SIDefault = CBoolean(DataString) Then
                'OK to read
            Else
                ErrLocation = "SI default does not match"
                Exit Sub
            End If
        Else
            If NumRead > 0 Then COMPDATA.ParameterData.SIDefault = CBoolean(DataString)
        End If

        Call READMOD.GetInputLine("Unit Filter", NumRead, DataString, ErrLocation)
        'UPGRADE_WARNING: Couldn't resolve default property of object AllRequired. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If NumRead = 0 And AllRequired Then Exit Sub
        ' The unit filter has no match check and is read the same way in both modes.
        If NumRead > 0 Then COMPDATA.ParameterData.UnitFilter = CInteger(DataString)
        Call READMOD.GetInputLine("Unit Industries", NumRead, DataString, ErrLocation)
        'UPGRADE_WARNING: Couldn't resolve default property of object AllRequired. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If NumRead = 0 And AllRequired Then Exit Sub
        ' Unit industries are stored as a list of integers parsed from a comma-separated value.
        If NumRead > 0 Then COMPDATA.ParameterData.UnitIndustries = CommonStrings.ReadCSVDataToIntList(DataString, True)
        Call READMOD.GetInputLine("Preferred Units", NumRead, DataString, ErrLocation)
        'UPGRADE_WARNING: Couldn't resolve default property of object AllRequired. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If NumRead = 0 And AllRequired Then Exit Sub
        If NumRead > 0 Then
            ' Up to 44 entries are read into PreferredUnits starting at index 0, one per unit
            ' family. ErrLocation is set to this key so that a parse failure names it.
            NumArray = 44
            ErrLocation = "Preferred Units"
            ContainerArray = 0
            Call READMOD.GetStringArray(DataString, ContainerArray, NumArray, COMPDATA.ParameterData.PreferredUnits, ArrayCount, ErrLocation)
            ' Every family from 0 to 43 is checked after the read, and any entry that is not in
            ' its family, or that GetUnitIndex does not resolve to a positive index, is replaced
            ' by the default unit for the current UnitSystem.
            For UnitFamily = 0 To 43
                'UPGRADE_WARNING: Couldn't resolve default property of object UnitFamily. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                'UPGRADE_WARNING: Couldn't resolve default property of object COMPDATA.ParameterData.PreferredUnits(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If Not IsUnitsInFamily(UnitFamily, COMPDATA.ParameterData.PreferredUnits(UnitFamily)) Or GetUnitIndex(UnitFamily, COMPDATA.ParameterData.PreferredUnits(UnitFamily)) <= 0 Then
                    'UPGRADE_WARNING: Couldn't resolve default property of object COMPDATA.ParameterData.PreferredUnits(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    COMPDATA.ParameterData.PreferredUnits(UnitFamily) = GetDefaultUnits(UnitFamily, COMPDATA.ParameterData.UnitSystem, False)
                End If
            Next
        End If

        ' ReadUnitConfig is reached only when none of the earlier checks ended the read.
        Call ReadUnitConfig(ErrLocation)

        ' With AllRequired = 0, error text from optional keys is cleared so the caller sees
        ' success. A mismatch exit happens before this line, though, so its message survives even
        ' in that case.
        If Not AllRequired Then ErrLocation = ""
    End Sub

    'Load the user's preferred units and that is it.
    Friend Sub LoadUserUnitPrefOnly()

        Dim ErrLocation As String
        Dim HaveData As Integer
        Dim AllRequired As Integer

        ' ErrLocation starts out naming the file, so any report made while opening it shows which
        ' file was involved.
        ErrLocation = "Opening " & INI_FileName
        Dim Handle As Integer
        ' FreeFile supplies an unused handle, and the file is opened shared for input so that
        ' other readers of the ini file are not blocked.
        Handle = FreeFile()
        FileOpen(Handle, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        ' The section header comes from the first database object's unit-settings heading, and
        ' LoadHeadingData looks for that section and reports in HaveData whether it exists.
        Dim WriteString As String = COMPDATA.DatabaseObj(1).GetDBSectionHeader(BaseHeadingEnum.UnitSettings, False)
        LoadHeadingData(Handle, WriteString, HaveData, False, False)

        ' Without the section, the file is closed and the current unit preferences are left
        ' unchanged.
        If HaveData = 0 Then
            FileClose(Handle)
            Exit Sub
        End If

        ' Keys are optional here, and preferred units are reloaded only when the file's unit
        ' system and SI default match the current ones. The ErrLocation result is not used
        ' afterward.
        AllRequired = 0
        UnitPrefRead(AllRequired, ErrLocation, True)

        ' The handle is closed on both paths, so it never stays open after this sub returns.
        FileClose(Handle)
    End Sub


    ''' <summary>
    ''' In EXE_Mode, On Error Resume Next lets the remaining writers run after one of them fails.
    ''' </summary>
    Public Sub Update_INI_Data()

        'UPGRADE_WARNING: On Error Resume Next has been changed, check behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
        If EXE_Mode Then On Error Resume Next

        Call Write_INI_Lastfiles()
        ' The recent fluid list is rebuilt from the current project fluids right before it is
        ' written, so the saved list includes them.
        Call UpdateRecentFluidList()
        Call Write_INI_RecentFulids()
        Call Write_INI_GeneralPref()
        Call Write_INI_Primary()

        ' Window layout is written only when the save-window-positions menu option is checked.
        If FORMMenus.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT.Checked Then
            Call Write_INI_Layout()
        End If
        Call Write_INI_LastProtection()
    End Sub
    ''' <summary>
    ''' LastFile(1) to LastFile(4) is a most-recent-first list, and this sub puts the current
    ''' project at slot 1.
    ''' </summary>
    Public Sub Update_INI_LastFiles()

        'UPGRADE_WARNING: On Error Resume Next has been changed, check behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
        If EXE_Mode Then On Error Resume Next

        ' Untitled projects are never added to the list.
        If ProjectPathName <> "Untitled" Then
            'drop the projectname(1) off list
            Dim FileIndex As Integer
            Dim CopyCount As Integer

            FileIndex = 1
            ' The search stops at the slot that holds the current path, or at 5 if the path is
            ' absent. Because of Option Compare Text, the comparison ignores case.
            Do While LastFile(FileIndex) <> ProjectPathName
                FileIndex = FileIndex + 1
                If FileIndex > 4 Then Exit Do
            Loop
            ' When the path is absent, entries 1 to 3 move down one slot and the old fourth entry
            ' is dropped. For example, A,B,C,D with project E becomes E,A,B,C. An empty entry is
            ' not copied, so it never blanks out the slot below it.
            If FileIndex > 4 Then
                'copy to 4
                If Not String.IsNullOrEmpty(LastFile(3)) Then LastFile(4) = LastFile(3)
                If Not String.IsNullOrEmpty(LastFile(2)) Then LastFile(3) = LastFile(2)
                If Not String.IsNullOrEmpty(LastFile(1)) Then LastFile(2) = LastFile(1)
            Else
                ' When the path is found at slot k, only entries 1 to k-1 move down, which
                ' overwrites the old copy at k. For example, A,B,C,D with project C becomes
                ' C,A,B,D.
                For CopyCount = FileIndex - 1 To 1 Step -1
                    If Not String.IsNullOrEmpty(LastFile(CopyCount)) Then LastFile(CopyCount + 1) = LastFile(CopyCount)
                Next
            End If
            LastFile(1) = ProjectPathName
        End If
    End Sub
    Friend Sub UpdateRecentFluidList()

        Dim Index As Integer
        Dim FoundIndex As Integer
        ' Any exception ends the whole update silently, and the list keeps whatever changes were
        ' already made.
        Try
            Dim RecentFluidIndex As Integer

            If SystemData.NumberOfProjectFluids <= 0 Then Exit Sub

            ' Each fluid is placed at slot 1, so the last project fluid in this loop ends up on
            ' top. For example, fluids X then Y give Y at 1 and X at 2.
            For Index = 1 To SystemData.NumberOfProjectFluids

                'should not add settings fluid or blank to the recent fluid list
                Select Case SystemData.ProjectFluid(Index).FluidType
                    ' These fluid types are never added to the recent list.
                    Case DBFluidEnum.SETTINGS, DBFluidEnum.OLDPASTE, DBFluidEnum.PundCovLib
                        Continue For
                End Select

                Dim NSfluidname As String
                ' The name is normalized before both matching and storing, so a fluid that is
                ' already listed is found again on the next save.
                NSfluidname = CommonStrings.RemoveFluidComma(SystemData.ProjectFluid(Index).FluidName, "", True)

                FoundIndex = 0
                For RecentFluidIndex = 1 To NumRecentFluids
                    ' A match needs both the name and the database type to be equal, and the name
                    ' comparison ignores case.
                    If RecentFluidList(RecentFluidIndex).Name = NSfluidname AndAlso RecentFluidList(RecentFluidIndex).FluidDBType = SystemData.ProjectFluid(Index).FluidType Then
                        FoundIndex = RecentFluidIndex
                        Exit For
                    End If
                Next

                ' For a new fluid the count grows by one but is capped at MaxRecentFluids, and
                ' FoundIndex points at the last slot. For example, with 10 of 10 slots full,
                ' entries 1 to 9 shift down and the old tenth entry is lost.
                If FoundIndex = 0 Then
                    'this fluid was not in the list add it!
                    NumRecentFluids = NumRecentFluids + 1
                    If NumRecentFluids > MaxRecentFluids Then
                        NumRecentFluids = MaxRecentFluids
                    End If
                    ' ReDim Preserve keeps the existing entries when the array grows.
                    ReDim Preserve RecentFluidList(NumRecentFluids)
                    FoundIndex = NumRecentFluids
                Else
                    'if already in list bubble to top.
                End If

                ' Entries above FoundIndex move down one slot, field by field. A fluid already at
                ' slot 1 skips this loop and is refreshed in place.
                For RecentFluidIndex = FoundIndex - 1 To 1 Step -1
                    RecentFluidList(RecentFluidIndex + 1).Name = RecentFluidList(RecentFluidIndex).Name
                    RecentFluidList(RecentFluidIndex + 1).FluidDBType = RecentFluidList(RecentFluidIndex).FluidDBType
                    RecentFluidList(RecentFluidIndex + 1).Pressure = RecentFluidList(RecentFluidIndex).Pressure
                    RecentFluidList(RecentFluidIndex + 1).PressureUnits = RecentFluidList(RecentFluidIndex).PressureUnits
                    RecentFluidList(RecentFluidIndex + 1).Temperature = RecentFluidList(RecentFluidIndex).Temperature
                    RecentFluidList(RecentFluidIndex + 1).TemperatureUnits = RecentFluidList(RecentFluidIndex).TemperatureUnits
                    RecentFluidList(RecentFluidIndex + 1).FluidIR = RecentFluidList(RecentFluidIndex).FluidIR
                    RecentFluidList(RecentFluidIndex + 1).IsMixture = RecentFluidList(RecentFluidIndex).IsMixture
                    RecentFluidList(RecentFluidIndex + 1).MassMoleFlag = RecentFluidList(RecentFluidIndex).MassMoleFlag
                    RecentFluidList(RecentFluidIndex + 1).Phase = RecentFluidList(RecentFluidIndex).Phase
                    RecentFluidList(RecentFluidIndex + 1).Accuracy = RecentFluidList(RecentFluidIndex).Accuracy
                    RecentFluidList(RecentFluidIndex + 1).ModelHT = RecentFluidList(RecentFluidIndex).ModelHT
                    RecentFluidList(RecentFluidIndex + 1).FluidString = RecentFluidList(RecentFluidIndex).FluidString
                Next
                RecentFluidList(1).Name = NSfluidname
                RecentFluidList(1).FluidDBType = SystemData.ProjectFluid(Index).FluidType
                ' Pressure, temperature and their units come from system-wide settings, so every
                ' fluid stored in one pass gets the same values.
                RecentFluidList(1).Pressure = SystemData.Pressure
                RecentFluidList(1).PressureUnits = SystemData.PressureUnits
                RecentFluidList(1).Temperature = SystemData.Temperature
                RecentFluidList(1).TemperatureUnits = SystemData.TemperatureUnits
                ' Only PPDS and Mixture fluids keep CPFluid_IR. IsMixture is -1, the Visual Basic
                ' True value, when a mixture count is present, and 0 otherwise.
                Select Case SystemData.ProjectFluid(Index).FluidType
                    Case DBFluidEnum.PPDS
                        RecentFluidList(1).FluidIR = SystemData.ProjectFluid(Index).CPFluid_IR
                        If SystemData.ProjectFluid(Index).CPNumFluidsInMixture = 0 Then
                            RecentFluidList(1).IsMixture = 0
                        Else
                            RecentFluidList(1).IsMixture = -1
                        End If
                    Case DBFluidEnum.Mixture
                        RecentFluidList(1).FluidIR = SystemData.ProjectFluid(Index).CPFluid_IR
                        If SystemData.ProjectFluid(Index).CPNumFluidsInMixture = 0 Then
                            RecentFluidList(1).IsMixture = 0
                        Else
                            RecentFluidList(1).IsMixture = -1
                        End If
                    Case Else
                        RecentFluidList(1).FluidIR = 0
                        RecentFluidList(1).IsMixture = 0
                End Select
                ' The fraction-unit type, phase, interpolation accuracy and property model are
                ' also taken from system-wide settings, not from the individual fluid.
                RecentFluidList(1).MassMoleFlag = SystemData.FractionUnitsType
                RecentFluidList(1).Phase = SystemData.ChempakPhase
                RecentFluidList(1).Accuracy = SystemData.InterpolationAccuracy
                RecentFluidList(1).ModelHT = SystemData.VariableProperties

                'produces a fluid command (example = !WATER,batch,flow,gpm,80,temp,degf,20,press,psig,0.0)
                RecentFluidList(1).FluidString = SystemData.ProjectFluid(Index).BuildData(False, False)
            Next Index

        Catch ex As Exception

        End Try

    End Sub

    Public Sub Update_LastFileOnMenus()

        Dim File As String
        Dim Dir As String
        Dim TrimedFN As String
        Dim SlashChar As String = "\"

        Dim Length As Integer
        Dim MenuCount As Integer
        Dim FileIndex As Integer
        Dim FileDrive As String
        ' This length and the rebuilt full path are passed to TrimFileName to produce the menu
        ' text.
        Length = 50

        Dim RootDrive As String
        RootDrive = System.IO.Path.GetPathRoot(ProjectDir)
        MenuCount = 1

        'reset all File. menus for previous files to invisible
        'now put back visible any that are entered
        FORMMenus.tb_File_Previous1.Visible = False
        ' All four items are hidden and cleared first, so items left over from a longer earlier
        ' list do not stay visible.
        FORMMenus.tb_File_Previous2.Visible = False
        FORMMenus.tb_File_Previous3.Visible = False
        FORMMenus.tb_File_Previous4.Visible = False

        FORMMenus.tb_File_Previous1.Text = ""
        FORMMenus.tb_File_Previous2.Text = ""
        FORMMenus.tb_File_Previous3.Text = ""
        FORMMenus.tb_File_Previous4.Text = ""

        FORMMenus.tb_File_Previous1.UserData = ""
        FORMMenus.tb_File_Previous2.UserData = ""
        FORMMenus.tb_File_Previous3.UserData = ""
        FORMMenus.tb_File_Previous4.UserData = ""

        'loop through the array LastFile(Index)
        'if the LastFile(Index) exists then use it and
        'increment the menucount.
        'if the returned string is empty, or if the menu count
        'is past 4 then exit loop
        For FileIndex = 1 To 4

            ' Empty entries and files that no longer exist are skipped, and MenuCount does not
            ' advance for them, so the visible items stay packed from the top. For example, if
            ' LastFile(2) was deleted, LastFile(3) appears as item 2.
            If Not String.IsNullOrEmpty(LastFile(FileIndex)) Then
                If System.IO.File.Exists(LastFile(FileIndex)) Then
                    Dir = System.IO.Path.GetDirectoryName(LastFile(FileIndex))
                    File = System.IO.Path.GetFileName(LastFile(FileIndex))
                    FileDrive = System.IO.Path.GetPathRoot(LastFile(FileIndex))
                    ' The path is rebuilt from its directory and file name before trimming, and
                    ' the directory alone, with a trailing backslash, becomes the item's hint.
                    TrimedFN = TrimFileName(Dir & SlashChar & File, Length)
                    Select Case MenuCount
                        Case 1
                            ' The number follows "&" so it can act as the access key, and Text and
                            ' UserData receive the same string.
                            FORMMenus.tb_File_Previous1.Text = "&" & CommonStrings.ToSTR(MenuCount) & " " & TrimedFN
                            FORMMenus.tb_File_Previous1.UserData = "&" & CommonStrings.ToSTR(MenuCount) & " " & TrimedFN
                            FORMMenus.tb_File_Previous1.Visible = True
                            FORMMenus.tb_File_Previous1.Hint = Dir & SlashChar

                        Case 2
                            FORMMenus.tb_File_Previous2.Text = "&" & CommonStrings.ToSTR(MenuCount) & " " & TrimedFN
                            FORMMenus.tb_File_Previous2.UserData = "&" & CommonStrings.ToSTR(MenuCount) & " " & TrimedFN
                            FORMMenus.tb_File_Previous2.Visible = True
                            FORMMenus.tb_File_Previous2.Hint = Dir & SlashChar

                        Case 3
                            FORMMenus.tb_File_Previous3.Text = "&" & CommonStrings.ToSTR(MenuCount) & " " & TrimedFN
                            FORMMenus.tb_File_Previous3.UserData = "&" & CommonStrings.ToSTR(MenuCount) & " " & TrimedFN
                            FORMMenus.tb_File_Previous3.Visible = True
                            FORMMenus.tb_File_Previous3.Hint = Dir & SlashChar

                        Case 4
                            FORMMenus.tb_File_Previous4.Text = "&" & CommonStrings.ToSTR(MenuCount) & " " & TrimedFN
                            FORMMenus.tb_File_Previous4.UserData = "&" & CommonStrings.ToSTR(MenuCount) & " " & TrimedFN
                            FORMMenus.tb_File_Previous4.Visible = True
                            FORMMenus.tb_File_Previous4.Hint = Dir & SlashChar
                    End Select
                    ' Only shown files advance the count, which keeps the numbers 1 to 4
                    ' consecutive.
                    MenuCount = MenuCount + 1
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Unlike UnitPrefRead, this sub never checks AllRequired. Every key is optional, and a missing
    ''' key leaves its WorkspacePref value unchanged.
    ''' </summary>
    Public Sub WorkspaceFlowSymbolRead(ByRef AllRequired As Integer, ByRef ErrLocation As String)
        Dim DataString As String
        Dim NumRead As Integer
        NumRead = 0
        ErrLocation = ""

        Call READMOD.GetInputLine("Use Flow Symbols", NumRead, DataString, ErrLocation)
        If NumRead > 0 Then WorkspacePref.UseFlowSymbols = CInteger(DataString)
        Call READMOD.GetInputLine("Inflow", NumRead, DataString, ErrLocation)
        If NumRead > 0 Then
            ' A blank or whitespace-only value is stored as a single space. Otherwise CChar keeps
            ' only the first character, so "ab" stores 'a'. The same rule applies to every symbol
            ' key below.
            If String.IsNullOrWhiteSpace(DataString) Then
                WorkspacePref.InflowSymbol = " "c
            Else
                WorkspacePref.InflowSymbol = CChar(DataString)
            End If
        End If
        Call READMOD.GetInputLine("Outflow", NumRead, DataString, ErrLocation)
        If NumRead > 0 Then
            If String.IsNullOrWhiteSpace(DataString) Then
                WorkspacePref.OutflowSymbol = " "c
            Else
                WorkspacePref.OutflowSymbol = CChar(DataString)
            End If
        End If
        Call READMOD.GetInputLine("Use Closed Symbols", NumRead, DataString, ErrLocation)
        If NumRead > 0 Then WorkspacePref.UseClosedSymbols = CInteger(DataString)
        Call READMOD.GetInputLine("Show Closed Jct Border", NumRead, DataString, ErrLocation)
        If NumRead > 0 Then WorkspacePref.ShowClosedJctBorder = CInteger(DataString)
        Call READMOD.GetInputLine("Pipes", NumRead, DataString, ErrLocation)
        If NumRead > 0 Then
            If String.IsNullOrWhiteSpace(DataString) Then
                WorkspacePref.ClosedPipeSymbol = " "c
            Else
                WorkspacePref.ClosedPipeSymbol = CChar(DataString)
            End If
        End If
        Call READMOD.GetInputLine("Junctions", NumRead, DataString, ErrLocation)
        If NumRead > 0 Then
            If String.IsNullOrWhiteSpace(DataString) Then
                WorkspacePref.ClosedJctSymbol = " "c
            Else
                WorkspacePref.ClosedJctSymbol = CChar(DataString)
            End If
        End If
        Call READMOD.GetInputLine("Pipe Fittings", NumRead, DataString, ErrLocation)
        If NumRead > 0 Then
            If String.IsNullOrWhiteSpace(DataString) Then
                WorkspacePref.PipeFittingSymbol = " "c
            Else
                WorkspacePref.PipeFittingSymbol = CChar(DataString)
            End If
        End If
        Call READMOD.GetInputLine("Transient Data", NumRead, DataString, ErrLocation)
        If NumRead > 0 Then
            If String.IsNullOrWhiteSpace(DataString) Then
                WorkspacePref.TransientExistsSymbol = " "c
            Else
                WorkspacePref.TransientExistsSymbol = CChar(DataString)
            End If
        End If
        Call READMOD.GetInputLine("Transient Special Con", NumRead, DataString, ErrLocation)
        If NumRead > 0 Then
            If String.IsNullOrWhiteSpace(DataString) Then
                WorkspacePref.TransientSpecialConditionSymbol = " "c
            Else
                WorkspacePref.TransientSpecialConditionSymbol = CChar(DataString)
            End If
        End If
        Call READMOD.GetInputLine("GSC Variable", NumRead, DataString, ErrLocation)
        If NumRead > 0 Then
            If String.IsNullOrWhiteSpace(DataString) Then
                WorkspacePref.GSCVariable = " "c
            Else
                WorkspacePref.GSCVariable = CChar(DataString)
            End If
        End If
        Call READMOD.GetInputLine("GSC Goal", NumRead, DataString, ErrLocation)
        If NumRead > 0 Then
            If String.IsNullOrWhiteSpace(DataString) Then
                WorkspacePref.GSCGoal = " "c
            Else
                WorkspacePref.GSCGoal = CChar(DataString)
            End If
        End If

        ' ErrLocation is cleared at the end, so a missing flow-symbol key is never reported to the
        ' caller.
        ErrLocation = ""
    End Sub

End Module
