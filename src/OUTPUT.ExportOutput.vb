' Exports the tabs of the print windows to a delimited text file and supplies lookups used by the
' output tables and the visual report options. ExportOutput picks the PrintFormat of the active
' window, then walks its General, Pipe, Junction and Special tab dictionaries in that order. Each
' selected list box or grid goes to ExportList or ExportGrid with the caller's separator and
' quote. When the output window also asks for model data, the input window's tabs are written
' first under a banner; the output form is then activated and control jumps back to repeat the
' same loops for the output tabs. CheckJctDeltas compacts COMPDATA.JctDeltas in place. Option
' Compare Text makes the string comparisons here, such as the tab title tests, ignore case.
Option Compare Text
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports ArrowGlobal
Imports SSolver.SolveMod
Imports SSUMMARY
Imports ArrowGlobal.TableColumnTypes
Imports ArrowGlobal.VisualOptionsForm
Imports FC = ArrowGlobal.frmConstants
Imports SC = ArrowGlobal.StringConstants
Imports DS = ArrowGlobal.DefaultStrings
Imports TableEditors
Imports ArrowGlobal.UnitsCollection
Imports ArrowEnviron.EnvFileConstants
Imports OutputNamespace
Imports UnitsNamespace
Partial Module OUTPUT

    '-----------------------------------------------------------------------
    'This procedure checks the delta numbers within JctDeltas representing specified
    'control locations. If either the specified junct or juncts of a JCT DELTA does not
    'exist in the network it eliminates the corresponding delta.
    '-----------------------------------------------------------------------
    Sub CheckJctDeltas()
        ' Removes, in place, every junction delta whose upstream or downstream junction tag no
        ' longer maps to a junction index, and keeps the remaining deltas in their original order.
        ' SkipDelta is an Integer, so assigning True stores -1, which the If treats as true.
        Dim SkipDelta As Integer
        Dim J1 As Integer
        Dim J As Integer
        Dim JDelta As Integer
        ' JDelta counts the deltas removed so far. Each removal shifts later entries down one
        ' slot, so the entry for loop step J sits at J - JDelta. With three deltas and the first
        ' one invalid, entries 2 and 3 move to slots 1 and 2, JDelta becomes 1, and step J = 2
        ' then reads slot 1.
        JDelta = 0


        ' The upper bound is evaluated once, so J runs over the original count even though entries
        ' are removed during the loop.
        For J = 1 To COMPDATA.NumJctDeltas
            SkipDelta = 0
            ' Tags are looked up by absolute value, so a negative sign on a stored tag does not
            ' affect the existence check.
            If WORKMOD.JctIndexFromTag(Math.Abs(COMPDATA.JctDeltas(J - JDelta).UpJct)) = 0 Then SkipDelta = True
            If WORKMOD.JctIndexFromTag(Math.Abs(COMPDATA.JctDeltas(J - JDelta).DownJct)) = 0 Then SkipDelta = True
            If SkipDelta Then
                ' Shifts every later entry down one slot by copying its delta type, its units and
                ' both junction tags.
                For J1 = J + 1 To COMPDATA.NumJctDeltas
                    COMPDATA.JctDeltas(J1 - JDelta - 1).DeltaType = COMPDATA.JctDeltas(J1 - JDelta).DeltaType
                    COMPDATA.JctDeltas(J1 - JDelta - 1).JctDeltaUnits = COMPDATA.JctDeltas(J1 - JDelta).JctDeltaUnits
                    COMPDATA.JctDeltas(J1 - JDelta - 1).UpJct = COMPDATA.JctDeltas(J1 - JDelta).UpJct
                    COMPDATA.JctDeltas(J1 - JDelta - 1).DownJct = COMPDATA.JctDeltas(J1 - JDelta).DownJct
                Next
                JDelta = JDelta + 1
            End If
        Next
        ' The count drops by the number removed; slots past the new count keep their old values.
        COMPDATA.NumJctDeltas = COMPDATA.NumJctDeltas - JDelta
    End Sub

    '-----------------------------------------------------------------------
    'This function writes the output data in the print window to the output file.
    '-----------------------------------------------------------------------
    Public Sub ExportOutput(ByVal FileName As String, ByVal Separator As String, ByVal Quote As String, Optional ByVal BatchFlagExportOutput As Object = False)
        Dim TitleStart As String
        Dim TitleEnd As String
        Dim DashedLine As String
        Dim VROutputFile As Integer
        ' Starts from the output form's format. The Select below replaces it for the input and
        ' output windows, and any other PrimaryWin value keeps this one without calling
        ' SetupPrintFormatting.
        Dim PrintFormat As PrintFormatProps = FORMOutput.PrintFormat
        Dim InpHeader As Boolean
        Dim InpEndHeader As String
        Dim OutpHeader As String
        Dim InpLen As Integer
        Dim OutLen As Integer
        Dim Title As String
        Dim GeneralFlag As Boolean
        Dim GeneralDictionary As Dictionary(Of String, PrintInfo)
        Dim PipeDictionary As Dictionary(Of String, PrintInfo)
        Dim JunctionDictionary As Dictionary(Of String, PrintInfo)
        Dim Tab As PrintInfo

        ' In the compiled program with error trapping on, a failing statement is skipped and the
        ' export carries on, so the file can be left partly written.
        If EXE_Mode And ErrorTrap Then On Error Resume Next
        Dim PrimaryWin As Integer = FORMMDI.PrimaryWindowActive
        TitleStart = ""
        TitleEnd = ""
        'Open output file
        VROutputFile = FreeFile()
        ' OpenMode.Output creates the file, or empties an existing one, before writing.
        FileOpen(VROutputFile, FileName, OpenMode.Output)

        GeneralFlag = False
        InpHeader = False
        Dim VRTitle As Boolean = False

        Select Case PrimaryWin
            Case 2 'Input window
                With FORMInput
                    FORMMDI.SetActiveForm(FORMInput)
                    PrintFormat = .PrintFormat
                End With
            Case 3 'Output window
                ' When model data is also wanted, the pass runs as if the input window were
                ' primary, so the input tabs are written first. InpHeader marks this combined
                ' export: it makes the input banner appear, and the Case 2 block at the end uses
                ' it to switch to the output tabs.
                If FORMOutput.PrintFormat.PrintModelDataExtra = True Then
                    PrimaryWin = 2
                    With FORMInput
                        FORMMDI.SetActiveForm(FORMInput)
                        PrintFormat = .PrintFormat
                    End With
                    InpHeader = True
                Else
                    FORMOutput.SetupPrintFormatting()
                    PrintFormat = FORMOutput.PrintFormat
                End If
        End Select
        'Header for the input data
        If InpHeader Then
            Title = "="
            InpEndHeader = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "BEGINNING OF INPUT DATA", "", "", "", "")
            ' Wraps the translated title in two '=' on each side and underlines it with a row of
            ' '=' of the same length. For "BEGINNING OF INPUT DATA" (23 characters), the title
            ' becomes 29 characters long, and so does each dashed line.
            InpEndHeader = New String(CChar(Title), 2) & " " & InpEndHeader & " " & New String(CChar(Title), 2)
            InpLen = InpEndHeader.Length
            DashedLine = New String(CChar(Title), InpLen)
            PrintLine(VROutputFile, DashedLine)
            PrintLine(VROutputFile, InpEndHeader)
            PrintLine(VROutputFile, DashedLine)
            PrintLine(VROutputFile, "")
            PrintLine(VROutputFile, "")
        End If

' Re-entry point for the second pass. After the input tabs are written, the end of the method sets
' PrintFormat to the output form's format and jumps here to run every tab loop again.
SPECIALEND:
        GeneralDictionary = PrintFormat.General
        For Each Tab In GeneralDictionary.Values
            ' A tab is written only when it is both selected and shown.
            If Tab.Selected And Tab.Show Then
                Dim Warn As ListBox

                ' The Warnings tab is skipped entirely when any item of its list reads "No
                ' Warnings". The GoTo lands on the Next of the outer loop, so no header is printed
                ' either.
                If Tab.Text = "Warnings" Then
                    If TypeOf Tab.TabPage.Controls.Item(0) Is ListBox Then
                        Warn = CType(Tab.TabPage.Controls.Item(0), ListBox)
                        For Each WarningMessage As String In Warn.Items
                            If WarningMessage = "No Warnings" Then GoTo ENDLOOP
                        Next
                    End If
                End If

                'No header for Model Reference Information
                If Tab.Text <> "Model Reference Information" Then
                    PrintLine(VROutputFile, "")
                    PrintLine(VROutputFile, Tab.Text)
                    PrintLine(VROutputFile, "")

                    '**** Enter procedure to print the data from here.
                    If Tab.TabPage.Controls.Count > 0 Then
                        If TypeOf Tab.TabPage.Controls.Item(0) Is ListBox Then
                            Dim ListBox As ListBox
                            ListBox = CType(Tab.TabPage.Controls.Item(0), ListBox)
                            ExportList(VROutputFile, ListBox, Separator, Quote)
                            PrintLine(VROutputFile, "")
                        ElseIf TypeOf Tab.TabPage.Controls.Item(0) Is C1FlexGridClassic Then
                            Dim Grid As C1FlexGridClassic
                            Grid = CType(Tab.TabPage.Controls.Item(0), C1FlexGridClassic)
                            ExportGrid(VROutputFile, Grid, Separator, Quote)
                            PrintLine(VROutputFile, "")
                        Else
                            ' A tab whose first control is neither a list box nor a grid
                            ' contributes only the quoted type name of that control.
                            PrintLine(VROutputFile, Quote & TypeName(Tab.TabPage.Controls.Item(0)) & Quote)
                            PrintLine(VROutputFile, "")
                        End If
                    End If
                    'Note that the Model Reference Information is already loaded in the treeview but I need the text for the file output.
                ElseIf Tab.Selected Then
                    'PRINT MODEL REFERENCE INFORMATION
                    PrintLine(VROutputFile, TitleStart & Tab.Text & TitleEnd)
                    PrintLine(VROutputFile, "")
                    ' The reference text comes from the stored output data rather than from the
                    ' tab's controls, and no separator or quote is applied to it.
                    PrintLine(VROutputFile, COMPDATA.OutputData.OutputReference)
                    PrintLine(VROutputFile, "")
                    VRTitle = True

                End If
            End If
ENDLOOP:
        Next

        PipeDictionary = PrintFormat.Pipe
        For Each Tab In PipeDictionary.Values
            If Tab.Selected And Tab.Show Then
                If Tab.TabPage.Controls.Count > 0 Then
                    PrintLine(VROutputFile, "")
                    ' In batch mode, tab titles and their trailing blank line are left out, so the
                    ' file holds only the exported data.
                    If Not BatchMode Then
                        If Tab.TabPage.Text = "Pipes" Then
                            ' The generic "Pipes" tab is titled by pass: PrimaryWin is 2 while
                            ' input tabs are written and 3 after the switch to the output form.
                            If PrimaryWin = 2 Then
                                PrintLine(VROutputFile, TitleStart & "Pipe Input Table" & TitleEnd)
                            Else
                                PrintLine(VROutputFile, TitleStart & "Pipe Output Table" & TitleEnd)
                            End If
                        Else
                            PrintLine(VROutputFile, TitleStart & Tab.TabPage.Text & TitleEnd)
                        End If
                        PrintLine(VROutputFile, "")
                    End If
                    If TypeOf Tab.TabPage.Controls.Item(0) Is ListBox Then
                        Dim ListBox As ListBox
                        ListBox = CType(Tab.TabPage.Controls.Item(0), ListBox)
                        ExportList(VROutputFile, ListBox, Separator, Quote)
                        ' A list is followed by three blank lines in every mode, while a grid adds
                        ' one blank line only outside batch mode.
                        PrintLine(VROutputFile, "")
                        PrintLine(VROutputFile, "")
                        PrintLine(VROutputFile, "")
                    ElseIf TypeOf Tab.TabPage.Controls.Item(0) Is C1FlexGridClassic Then
                        Dim Grid As C1FlexGridClassic
                        Grid = CType(Tab.TabPage.Controls.Item(0), C1FlexGridClassic)
                        ExportGrid(VROutputFile, Grid, Separator, Quote)
                        If Not BatchMode Then PrintLine(VROutputFile, "")
                    End If
                End If
            End If
        Next

        JunctionDictionary = PrintFormat.Junction
        For Each Tab In JunctionDictionary.Values
            If Tab.Selected And Tab.Show Then
                'Ignore multiple losses if we are executing a file output from this form.
                If BatchFlagExportOutput And Tab.TabPage.Text = "Multiple Losses" Then
                    GoTo NEXTLOOP
                End If
                If Tab.TabPage.Controls.Count > 0 Then
                    If Not BatchMode Then
                        PrintLine(VROutputFile, "")
                        ' "All Junctions" and "Transient" get fixed titles; every other junction
                        ' tab is titled with its own text plus " Table".
                        If Tab.TabPage.Text = "All Junctions" Then
                            PrintLine(VROutputFile, TitleStart & "All Junction Table" & TitleEnd)
                        ElseIf Tab.TabPage.Text = "Transient" Then
                            PrintLine(VROutputFile, TitleStart & "Junction Transient Data" & TitleEnd)
                        Else
                            PrintLine(VROutputFile, TitleStart & Tab.TabPage.Text & " Table" & TitleEnd)
                        End If
                        PrintLine(VROutputFile, "")
                    End If
                    If TypeOf Tab.TabPage.Controls.Item(0) Is ListBox Then
                        Dim ListBox As ListBox
                        ListBox = CType(Tab.TabPage.Controls.Item(0), ListBox)
                        ExportList(VROutputFile, ListBox, Separator, Quote)
                        PrintLine(VROutputFile, "")
                    ElseIf TypeOf Tab.TabPage.Controls.Item(0) Is C1FlexGridClassic Then
                        Dim Grid As C1FlexGridClassic
                        Grid = CType(Tab.TabPage.Controls.Item(0), C1FlexGridClassic)
                        ExportGrid(VROutputFile, Grid, Separator, Quote)
                        If Not BatchMode Then PrintLine(VROutputFile, "")
                    End If
                    If Not BatchMode Then
                        PrintLine(VROutputFile, "")
                        PrintLine(VROutputFile, "")
                    End If
                End If
            End If
NEXTLOOP:
        Next

        Dim OutputSummaryTabInfo As PrintInfo
        ' The Sizing Summary is written only if automated sizing was used and its summary form
        ' exists. It also has to be the selected, shown tab of that name in the Special
        ' dictionary.
        If IsAutomatedSizingUsedAny() And DiagramTreeModule.FormSizingSummary IsNot Nothing Then
            Dim OutputTabsSpecial As Dictionary(Of String, PrintInfo) = PrintFormat.Special
            For Each OutputSummaryTabInfo In OutputTabsSpecial.Values
                If OutputSummaryTabInfo.Selected And OutputSummaryTabInfo.Show Then
                    If OutputSummaryTabInfo.Text = "Sizing Summary" Then
                        PrintLine(VROutputFile, "")
                        PrintLine(VROutputFile, TitleStart & "Sizing Summary" & TitleEnd)
                        PrintLine(VROutputFile, "")
                        'Export the sizing summary with commas
                        Dim TreeDataString As String = DiagramTreeModule.FormSizingSummary.BuildTreeData()
                        Dim lines As String() = TreeDataString.Split(Chr(13))
                        For Each Line As String In lines
                            ' The tree text is split at carriage returns, leftover line feeds are
                            ' removed, and each tab becomes quote, separator, quote, so every line
                            ' turns into a delimited row. With a double quote as Quote and a comma
                            ' as Separator, a line Pipe<tab>2<tab>3 is written as "Pipe","2","3".
                            PrintLine(VROutputFile, Quote & Line.Replace(Convert.ToChar(10), "").Replace(vbTab, Quote & Separator & Quote) & Quote)
                        Next
                        PrintLine(VROutputFile, "")
                    End If
                End If
            Next
        End If

        'If adding more output after exporting the input file go back to the output file
        With FORMOutput
            'Reset the window
            Select Case PrimaryWin
                Case 2
                    ' Reached only after the input pass of a combined export. GeneralFlag stops
                    ' the banner and the jump from happening twice, and setting PrimaryWin to 3
                    ' makes the next arrival skip this Case and go on to close the file.
                    If InpHeader Then
                        If FORMOutput.PrintFormat.PrintModelDataExtra = True And GeneralFlag = False Then
                            PrintLine(VROutputFile, "")
                            PrintLine(VROutputFile, "")
                            Title = "="
                            OutpHeader = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "BEGINNING OF OUTPUT DATA", "", "", "", "")
                            OutpHeader = New String(CChar(Title), 2) & " " & OutpHeader & " " & New String(CChar(Title), 2)
                            OutLen = OutpHeader.Length
                            DashedLine = New String(CChar(Title), OutLen)
                            PrintLine(VROutputFile, DashedLine)
                            PrintLine(VROutputFile, OutpHeader)
                            PrintLine(VROutputFile, DashedLine)
                            PrintLine(VROutputFile, "")
                            PrintLine(VROutputFile, "")
                            PrintLine(VROutputFile, "")
                            GeneralFlag = True
                            ' The active form is switched and PrintFormat reloaded before the
                            ' GoTo, so the repeated loops read the output window's tabs.
                            PrimaryWin = 3

                            FORMMDI.SetActiveForm(FORMOutput)
                            PrintFormat = FORMOutput.PrintFormat
                            GoTo SPECIALEND
                        End If
                    End If
            End Select

        End With

        ' The file is closed only here, after both passes of a combined export.
        FileClose(VROutputFile)
    End Sub

    '-----------------------------------------------------------------------
    'This procedure returns the Default number in the Database list for the
    'Dataobjsase of a given database type. The Database used in SOLVER is the
    'default in this list. If it cannot be found DBDefault = 0.
    'See Data Dictionary for database type.
    '-----------------------------------------------------------------------
    Public Sub GetDBDefault(ByVal Index As Integer, ByRef DBDefault As Integer, ByRef DBIndex As Integer)
        ' Scans databases 1 to NumDatabases and takes the first one whose entry at Index is
        ' positive, returning that entry and the database number. When no entry is positive,
        ' DBDefault is 0 and DBIndex keeps whatever value the caller passed in.
        Dim DBType As Integer


        DBDefault = 0
        For DBType = 1 To NumDatabases
            If DatabaseObj(DBType)(Index) > 0 Then
                DBDefault = DatabaseObj(DBType)(Index)
                DBIndex = DBType
                Exit For
            End If
        Next
    End Sub

    '-----------------------------------------------------------------------
    'This function returns delta type symbol string for entry into the output
    'file and the node table; i.e. returns "dP" for a pressure delta.
    '-----------------------------------------------------------------------
    Public Function GetDeltaSymbol(ByRef DeltaType As Integer) As String
        ' Maps a delta type code to its short label; for example, 14 gives "dT". Any code not
        ' listed returns an empty string. DeltaType is passed ByRef but is not changed.
        Select Case DeltaType
            Case 1
                GetDeltaSymbol = "dP"
            Case 3
                GetDeltaSymbol = "dPo"
            Case 7
                GetDeltaSymbol = "dHGL"
            Case 9
                GetDeltaSymbol = "dEGL"
            Case 14
                GetDeltaSymbol = "dT"
            Case 36
                GetDeltaSymbol = "dEl"
            Case Else
                GetDeltaSymbol = ""
        End Select
    End Function

    '-----------------------------------------------------------------------
    'The following function returns True if the junction parameter can be
    'displayed. Otherwise, return False.
    '-----------------------------------------------------------------------
    Public Function IsJctOutputParameterUsed(ByVal Index As Integer) As Integer
        ' The Integer result holds -1 for True and 0 for False. A parameter counts as usable when
        ' its DisplayStatus is positive. In the compiled program, errors are skipped rather than
        ' raised.
        If EXE_Mode Then On Error Resume Next
        'If error setting status, Skip the current parameter
        If JctOutputParams(Index).DisplayStatus > 0 Then
            'At least one junction parameter can be displayed, Keep the parameter
            IsJctOutputParameterUsed = True
        Else
            IsJctOutputParameterUsed = False
        End If
    End Function


    '-----------------------------------------------------------------------
    'This function checks pipe parameter status. If the pipe parameter can be
    'displayed, return True. Otherwise, return False.

    'Called By:
    '  AddPipeRows
    '  RemovePipeRows
    '  UpdatePipeTable
    '-----------------------------------------------------------------------
    Public Function IsPipeOutputParameterUsed(ByVal Index As Integer) As Integer
        ' Applies the same rule as the junction version to PipeOutputParams: a positive
        ' DisplayStatus gives -1, anything else gives 0.
        If EXE_Mode Then On Error Resume Next
        'If error setting status, skip the current parameter
        If PipeOutputParams(Index).DisplayStatus > 0 Then
            'At least one pipe parameter can be displayed, Keep the parameter
            IsPipeOutputParameterUsed = True
        Else
            IsPipeOutputParameterUsed = False
        End If
    End Function

    '------------------------------------------------------------------------------
    'The following function filters the output associated with the parent parameter
    'InOut Parameters that are not processed in the System report will not come up in this filter
    'Turns out for some reason they might come up and cause program crashes
    'Called by:
    '   UpdateVisualOptions (VisualOptionsForm)
    '   SetupParameterStatus (VisualOptionsForm)


    Friend Function GetVRParameterCheckEnum _
    (ByRef InOutType As Integer, ByRef FilterType As Integer, GroupEnum As VisualOptionsForm.OutputParamGroupEnum,
     ParamGroup() As COutputParam, ByRef ParamID As Integer, Optional DisplayOrderParamIndex As Integer = 0,
     Optional DisplayOrderGroup() As COMPDATA.OutputDisplayStruct = Nothing) As C1.Win.C1FlexGrid.CheckEnum

        ' Reports whether ParamID is among the parameters the visual report has selected for
        ' InOutType in the given group, scanning entries 1 to NumParams(InOutType). With
        ' FilterType 0 and InOutType 1 or 2, a parameter that uses units counts only when the
        ' stored units equal the OutputDisplayUnits of the DisplayOrderGroup entry, so
        ' DisplayOrderGroup must be supplied in those cases. Otherwise an ID match alone is
        ' enough, and no match returns TSUnchecked.
        Dim I As Integer
        Dim ParamIndex As Integer

        If EXE_Mode Then On Error Resume Next
        Dim NumParams() As Integer = GRAPHICS.VisualOutput.GetVRNumGroupArray(GroupEnum)
        Dim ParamIDGroup(,) As Integer = GRAPHICS.VisualOutput.GetVRParamIDGroupArray(GroupEnum)
        Dim UnitsGroup(,) As String = GRAPHICS.VisualOutput.GetVRUnitsGroupArray(GroupEnum)
        For I = 1 To NumParams(InOutType)
            If InOutType = 1 And FilterType = 0 Then
                If (ParamIDGroup(InOutType, I) = ParamID) Then
                    If ParamGroup(ParamID).UsesUnits Then
                        ' The ID and the units must both match. An ID match with other units keeps
                        ' scanning later entries, which may hold the same ID with matching units.
                        If UnitsGroup(InOutType, I) = DisplayOrderGroup(DisplayOrderParamIndex).OutputDisplayUnits Then
                            Return CType(C1.Win.C1FlexGrid.CheckEnum.TSChecked, C1.Win.C1FlexGrid.CheckEnum)
                        End If
                    Else
                        Return CType(C1.Win.C1FlexGrid.CheckEnum.TSChecked, C1.Win.C1FlexGrid.CheckEnum)
                    End If
                End If
            ElseIf InOutType = 2 And FilterType = 0 Then
                ' For InOutType 2, the parameter table and the display order are indexed by
                ' absolute value, while the ID match uses ParamID with its sign. ParamIndex only
                ' flags a match for the current entry.
                ParamIndex = 0
                If ParamIDGroup(InOutType, I) = ParamID Then
                    ParamIndex = I
                End If
                If ParamIndex > 0 Then
                    If ParamGroup(Math.Abs(ParamID)).UsesUnits Then
                        If UnitsGroup(InOutType, I) = DisplayOrderGroup(Math.Abs(DisplayOrderParamIndex)).OutputDisplayUnits Then
                            Return CType(C1.Win.C1FlexGrid.CheckEnum.TSChecked, C1.Win.C1FlexGrid.CheckEnum)
                        End If
                    Else
                        Return CType(C1.Win.C1FlexGrid.CheckEnum.TSChecked, C1.Win.C1FlexGrid.CheckEnum)
                    End If
                End If
            Else
                ' Other combinations of InOutType and FilterType need only the ID to match.
                If ParamIDGroup(InOutType, I) = ParamID Then
                    Return CType(C1.Win.C1FlexGrid.CheckEnum.TSChecked, C1.Win.C1FlexGrid.CheckEnum)
                End If
            End If
        Next I
        Return CType(C1.Win.C1FlexGrid.CheckEnum.TSUnchecked, C1.Win.C1FlexGrid.CheckEnum)
    End Function

    'Called by:
    '   UpdateVisualOptions (VisualOptionsForm)
    '   SetupParameterStatus (VisualOptionsForm)

    Friend Function GetVRParameterDesignRequirementCheckEnum _
    (ByRef InOutType As Integer, DRType As VisualOptionsForm.DesignRequirementTypeEnum, DRIndex As Integer) As C1.Win.C1FlexGrid.CheckEnum

        ' Checks whether DRIndex is among the design requirements stored for InOutType in the list
        ' for the chosen kind of object, scanning as many slots as that kind has constraint sets.
        ' A type not handled by the Select returns TSUnchecked.
        Dim I As Integer
        Select Case DRType
            Case VisualOptionsForm.DesignRequirementTypeEnum.DesReqsPipes
                For I = 1 To Optimization.PipeConstraints.NumConstraintSets
                    If GRAPHICS.VisualOutput.PipeDesignRequirements(InOutType, I) = DRIndex Then
                        Return CType(C1.Win.C1FlexGrid.CheckEnum.TSChecked, C1.Win.C1FlexGrid.CheckEnum)
                    End If
                Next

            Case VisualOptionsForm.DesignRequirementTypeEnum.DesReqsJcts
                For I = 1 To Optimization.JctConstraints.NumConstraintSets
                    If GRAPHICS.VisualOutput.JctDesignRequirements(InOutType, I) = DRIndex Then
                        Return CType(C1.Win.C1FlexGrid.CheckEnum.TSChecked, C1.Win.C1FlexGrid.CheckEnum)
                    End If
                Next

            Case VisualOptionsForm.DesignRequirementTypeEnum.DesReqsPmps
                For I = 1 To Optimization.PumpConstraints.NumConstraintSets
                    If GRAPHICS.VisualOutput.PumpDesignRequirements(InOutType, I) = DRIndex Then
                        Return CType(C1.Win.C1FlexGrid.CheckEnum.TSChecked, C1.Win.C1FlexGrid.CheckEnum)
                    End If
                Next

            Case VisualOptionsForm.DesignRequirementTypeEnum.DesReqsValves
                For I = 1 To Optimization.CVConstraints.NumConstraintSets
                    If GRAPHICS.VisualOutput.ValveDesignRequirements(InOutType, I) = DRIndex Then
                        Return CType(C1.Win.C1FlexGrid.CheckEnum.TSChecked, C1.Win.C1FlexGrid.CheckEnum)
                    End If
                Next


        End Select
        Return CType(C1.Win.C1FlexGrid.CheckEnum.TSUnchecked, C1.Win.C1FlexGrid.CheckEnum)
    End Function
    'Called by:
    '   VisualOptionsForm.UpdateNumParamPerTypeAndGroup
    '   FindArrowPipeComment (TreeModule)


    Friend Function NumUnitsInVR(ByVal GroupEnum As VisualOptionsForm.OutputParamGroupEnum, ByRef InOutType As Integer) As Integer
        ' Counts the selected parameters of the group for InOutType whose definitions use units.
        ' Stored IDs are looked up by absolute value, so with selected IDs 4, -7 and 9, where only
        ' 7 and 9 use units, the result is 2.
        Dim ParamIDGroup(,) As Integer
        Dim NumParams() As Integer
        Dim UnitsGroup(,) As String
        Dim I As Integer
        Dim ParamGroup() As COutputParam
        If EXE_Mode Then On Error Resume Next
        NumParams = GRAPHICS.VisualOutput.GetVRNumGroupArray(GroupEnum)
        ParamIDGroup = GRAPHICS.VisualOutput.GetVRParamIDGroupArray(GroupEnum)
        UnitsGroup = GRAPHICS.VisualOutput.GetVRUnitsGroupArray(GroupEnum)
        ParamGroup = VisualOptionsForm.GetOutputParamGroupFromGroupNumber(GroupEnum)
        NumUnitsInVR = 0
        For I = 1 To NumParams(InOutType)
            If ParamGroup(System.Math.Abs(ParamIDGroup(InOutType, I))).UsesUnits Then NumUnitsInVR = NumUnitsInVR + 1
        Next I
    End Function

    '-----------------------------------------------------------------------
    'Returns TRUE if the string contains characters which cannot be
    'interpreted as a numeric data type.
    '-----------------------------------------------------------------------
    Public Function IsText(ByVal CheckString As String) As Integer
        ' Returns -1 (True) at the first character that is not a digit, '.', '-', '+', 'e' or 'E',
        ' and 0 otherwise, including for Nothing or an empty string. Only the characters are
        ' checked, not their order, so "1.5e-3" and "--e" both give 0 while "12a" gives -1.
        Dim I As Integer

        IsText = False
        If String.IsNullOrEmpty(CheckString) Then
            IsText = False
            Exit Function
        End If
        For I = 0 To CheckString.Length - 1
            If AFTtoAsc(CheckString.Substring(I, 1)) < AFTtoAsc("0") Or AFTtoAsc(CheckString.Substring(I, 1)) > AFTtoAsc("9") Then
                If AFTtoAsc(CheckString.Substring(I, 1)) <> AFTtoAsc(".") And AFTtoAsc(CheckString.Substring(I, 1)) <> AFTtoAsc("-") And AFTtoAsc(CheckString.Substring(I, 1)) <> AFTtoAsc("+") And AFTtoAsc(CheckString.Substring(I, 1)) <> AFTtoAsc("e") And AFTtoAsc(CheckString.Substring(I, 1)) <> AFTtoAsc("E") Then
                    IsText = True
                    Exit Function
                End If
            End If
        Next I
    End Function

    '-----------------------------------------------------------------------
    ' Proc: JctParameterText
    'Purpose: This function return the text according to the Index for each
    '       junction parameter
    '-----------------------------------------------------------------------
    Public Function JctParameterText(ByVal Index As Integer) As String
        ' Returns the OutputCtrlName of the junction output parameter at Index.
        JctParameterText = JctOutputParams(Index).OutputCtrlName
    End Function

    '-----------------------------------------------------------------------
    'This function loads the available parameter units for a pipe parameter.
    '-----------------------------------------------------------------------
    Public Sub LoadPipeComboBox(ByRef Combo As AFTComboBox, ByVal Index As Integer, ByVal Units As String)
        ' Loading is bracketed by BindStart and BindEnd. BindEnd is called on both the early exit
        ' and the normal path, so each BindStart is matched.
        Dim FoundUnits As Boolean

        If EXE_Mode Then On Error Resume Next
        Combo.BindStart()
        With PipeOutputParams(Index)
            'Check for NULL units
            If .UnitType = -1 Then
                Combo.BindEnd()
                GoTo CLEANUP
            End If
            'Load unit strings for pipe
            CodeBase.UNITS.LoadUnitsInCombo(Combo, .UnitType)
            ' After the unit strings for the parameter's UnitType are loaded, the requested Units
            ' are selected only if UnitsExist accepts them, and the outcome is kept in FoundUnits.
            Combo.BindEnd()
            'Verify and set Units
            If UnitsExist(Units) Then FoundUnits = Change_ComboBox_ListIndex(Combo, Units, False, False, False)

        End With
CLEANUP:
    End Sub


End Module
