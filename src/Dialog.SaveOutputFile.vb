' Writes what the model data window or the output window shows to a plain text file, with one
' banner-headed section for each tab that is both selected and shown. Text comes from the tab's
' first control, either through SaveOutputList or through SaveOutputGrid. SaveOutputFile reads the
' General, Pipe, Junction and Special print-format dictionaries in that order. When the output
' window asks for extra model data, it makes two passes, input first and then output, with ruled
' banners between them. SaveOutputFileAsDialog picks the extension and a suggested name, asks for
' a path and keeps it for the output window; SaveOutputFileDialog reuses that path or falls back
' to the dialog.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList

Partial Module Dialog

#Region "Save To File Routine"
    ''' <summary>
    ''' Overwrites FileName, since it is opened with OpenMode.Output. PrimaryWindowFlag 2 selects
    ''' the model data window and 3 the output window; the Select below assigns F4 and
    ''' FormatFormsTemp only for those two values.
    ''' </summary>
    Friend Sub SaveOutputFile(
        ByVal FileName As String,
        ByVal PrimaryWindowFlag As Integer)
        Dim CommentFlagString As String
        Dim F4 As System.Windows.Forms.Form
        Dim FileNumber As Integer
        Dim BannerString As String
        Dim BeginingBanner As String
        Dim BannerCharString As String
        Dim FormatFormsTemp As PrintFormatProps
        Dim LengthBanner As Integer
        Dim NoInputData As Boolean

        ' Wraps the type name of a tab control that is neither a list nor a grid, so that the
        ' placeholder line reads as a comment in the saved file.
        CommentFlagString = "'"

        ' Errors are ignored and execution continues only when both EXE_Mode and
        ' SolveMod.ErrorTrap are set; otherwise they propagate to the caller.
        If EXE_Mode And SolveMod.ErrorTrap Then On Error Resume Next

        BeginingBanner = "*** "
        BannerString = " *********************"

        ' The demo check runs before FileOpen, so a refused save neither creates nor truncates the
        ' target file.
        If DemoType = 1 Then
            If PrimaryWindowFlag = 2 Then
                ShowMessage("Cannot save Model Data to file in Demo Option 1.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Else
                ShowMessage("Cannot save output to file in Demo Option 1.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
            Exit Sub
        End If

        ' FreeFile returns an unused file number, and every PrintLine below and the final
        ' FileClose use that number.
        FileNumber = FreeFile()
        FileOpen(FileNumber, FileName, OpenMode.Output)

        NoInputData = False

        Dim OutputRefString As Boolean = False

        Dim BeginLabel As Boolean = False
        Dim BeginLabelString As String
        Dim EndLabelString As String
        Dim IsInputWindow As Boolean = False

        Select Case PrimaryWindowFlag
            Case 2
                F4 = FORMInput
                FormatFormsTemp = FORMInput.PrintFormat
            Case 3
                FormatFormsTemp = FORMOutput.PrintFormat
                ' With extra model data requested, the first pass is forced onto the input window.
                ' The input form is refilled first if the workspace changed, so that its tabs hold
                ' current data. IsInputWindow then tells the code after the loops to run a second
                ' pass for the output.
                If FORMOutput.PrintFormat.PrintModelDataExtra = True Then
                    If WorkspaceChangeFlag = True Then
                        FormInputFillData()
                    End If
                    PrimaryWindowFlag = 2
                    F4 = FORMInput
                    FormatFormsTemp = FORMInput.PrintFormat
                    IsInputWindow = True
                Else
                    F4 = FORMOutput
                End If
        End Select

        If IsInputWindow Then
            'ROUTINE: Begining Input Data
            BannerCharString = "="
            BeginLabelString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "BEGINNING OF INPUT DATA", "", "", "", "")
            ' Pads the localized label with two banner characters on each side. For a 23-character
            ' label the line is 29 characters long, and the ruling lines above and below are 29
            ' "=" characters.
            BeginLabelString = StrDup(2, BannerCharString) & " " & BeginLabelString & " " & StrDup(2, BannerCharString)
            LengthBanner = BeginLabelString.Length
            EndLabelString = StrDup(LengthBanner, BannerCharString)
            PrintLine(FileNumber, EndLabelString)
            PrintLine(FileNumber, BeginLabelString)
            PrintLine(FileNumber, EndLabelString)
            PrintLine(FileNumber, "")
            PrintLine(FileNumber, "")
        End If

' The second pass jumps back to this point with FormatFormsTemp and PrimaryWindowFlag switched to
' the output window. OutputRefString and BeginLabel are declared above this label, so they keep
' their values from the first pass.
Back:

        Dim Comment1 As String
        Dim Comment As String

        'SECTION: Standard Location
        Dim Form7 As System.Windows.Forms.Form
        Dim General_Renamed As System.Collections.Generic.Dictionary(Of String, PrintInfo)
        Dim DictionaryLocation As System.Collections.Generic.Dictionary(Of String, PrintInfo)
        Dim FormGeneral As PrintInfo
        Dim FormComment As PrintInfo

        'SECTION: Special Location
        Dim Warning As System.Windows.Forms.ListBox
        Dim FormINPList As System.Windows.Forms.ListBox
        Dim FormGrid As C1FlexGridClassic
        Dim FormINPGrid As C1FlexGridClassic
        Dim Junction As System.Collections.Generic.Dictionary(Of String, PrintInfo)
        Dim ComboFlag As Boolean
        Dim FormJunctionInp As PrintInfo
        Dim Pipe As System.Collections.Generic.Dictionary(Of String, PrintInfo)
        Dim FormPipeInp As PrintInfo

        'SECTION: Output Locations
        Dim FormINPGrid2 As C1FlexGridClassic
        Dim FormGrid2 As C1FlexGridClassic
        Dim PageSetupFlag As Boolean

        Form7 = F4
        General_Renamed = FormatFormsTemp.General

        ' Sections come out in the dictionary's enumeration order.
        For Each FormGeneral In General_Renamed.Values
            With FormGeneral
                ' A tab is written only when it is both selected for printing and currently shown.
                If Not (.Selected And .Show) Then GoTo skip1
                'Skip warnings tab if there are no warning to print
                If .Text = "Warnings" Then
                    ' The Warnings tab is dropped entirely when any list item equals "No
                    ' Warnings", so a clean run writes no empty warnings section.
                    If TypeOf .TabPage.Controls(0) Is System.Windows.Forms.ListBox Then
                        Warning = .TabPage.Controls(0)
                        Dim WarningString As System.Object
                        For Each WarningString In Warning.Items
                            If CStr(WarningString) = "No Warnings" Then GoTo skip1
                        Next
                    End If
                End If

                'CHANGE FILE AND PLANT REFERENCE INTO MODEL DATA TITLE PAGE
                If .Text = "Model Reference Information" Then
                    ' The reference block comes from COMPDATA rather than from the tab control,
                    ' and OutputRefString limits it to one copy per file even across both passes.
                    If Not OutputRefString Then
                        PrintLine(FileNumber, BeginingBanner & .Text & BannerString)
                        PrintLine(FileNumber, "")
                        PrintLine(FileNumber, COMPDATA.OutputData.OutputReference)
                        OutputRefString = True
                    End If
                ' A tab with no controls gets no header, but the two blank lines after the If are
                ' still written for it.
                ElseIf .TabPage.Controls.Count > 0 Then
                    PrintLine(FileNumber, BeginingBanner & .Text & BannerString)
                    PrintLine(FileNumber, "")

                    If TypeOf .TabPage.Controls(0) Is System.Windows.Forms.ListBox Then
                        FormINPList = .TabPage.Controls(0)
                        SaveOutputList(FileNumber, FormINPList)
                        PrintLine(FileNumber, "")
                    ElseIf TypeOf .TabPage.Controls(0) Is C1FlexGridClassic Then
                        FormINPGrid = .TabPage.Controls(0)
                        SaveOutputGrid(FileNumber, FormINPGrid)
                    Else
                        ' Unrecognized controls produce a line such as 'TreeList', which marks
                        ' where content could not be exported.
                        PrintLine(FileNumber, CommentFlagString & TypeName(.TabPage.Controls(0)) & CommentFlagString)
                        PrintLine(FileNumber, "")
                    End If
                End If

                PrintLine(FileNumber, "")
                PrintLine(FileNumber, "")
            End With
skip1:
        Next FormGeneral

        ' Pipe tabs are handled like General tabs, except that empty tabs are skipped before
        ' anything is written.
        DictionaryLocation = FormatFormsTemp.Pipe

        For Each FormPipeInp In DictionaryLocation.Values
            With FormPipeInp
                If Not (.Selected And .Show) Then GoTo skipPipe

                If .TabPage.Controls.Count = 0 Then GoTo skipPipe

                ' The same "Pipes" tab gets an input or output heading depending on the current
                ' pass. PrimaryWindowFlag is 2 during the input pass and 3 after the switch to
                ' output.
                If .TabPage.Text = "Pipes" Then
                    If PrimaryWindowFlag = 2 Then
                        PrintLine(FileNumber, BeginingBanner & "Pipe Input Table" & BannerString)
                    Else
                        PrintLine(FileNumber, BeginingBanner & "Pipe Output Table" & BannerString)
                    End If
                Else
                    PrintLine(FileNumber, BeginingBanner & .TabPage.Text & BannerString)
                End If

                PrintLine(FileNumber, "")

                If TypeOf .TabPage.Controls(0) Is System.Windows.Forms.ListBox Then
                    FormINPList = .TabPage.Controls(0)
                    SaveOutputList(FileNumber, FormINPList)

                    PrintLine(FileNumber, "")
                    PrintLine(FileNumber, "")
                    PrintLine(FileNumber, "")

                ElseIf TypeOf .TabPage.Controls(0) Is C1FlexGridClassic Then
                    FormINPGrid2 = .TabPage.Controls(0)
                    SaveOutputGrid(FileNumber, FormINPGrid2)

                    ' In BatchMode the grid is followed by one blank line fewer.
                    If Not BatchMode Then PrintLine(FileNumber, "")
                End If

                PrintLine(FileNumber, "")
                PrintLine(FileNumber, "")
            End With

skipPipe:
        Next FormPipeInp

        ' Junction tabs follow the pipe tabs. A "Multiple Losses" tab is never written from this
        ' dictionary.
        Junction = FormatFormsTemp.Junction
        For Each FormJunctionInp In Junction.Values
            With FormJunctionInp
                If Not (.Selected And .Show) Then GoTo skipJunction

                If .TabPage.Text = "Multiple Losses" Then GoTo skipJunction

                If .TabPage.Controls.Count > 0 Then
                    ' In BatchMode no section header is written, so the list or grid text follows
                    ' the previous section directly.
                    If Not BatchMode Then
                        PrintLine(FileNumber, "")
                        If .TabPage.Text = "All Junctions" Then
                            PrintLine(FileNumber, BeginingBanner & "All Junction Table" & BannerString)
                        ElseIf .TabPage.Text = "Transient" Then
                            PrintLine(FileNumber, BeginingBanner & "Junction Transient Data" & BannerString)
                        Else
                            PrintLine(FileNumber, BeginingBanner & .TabPage.Text & " Table" & BannerString)
                        End If
                        PrintLine(FileNumber, "")
                    End If

                    If TypeOf .TabPage.Controls(0) Is System.Windows.Forms.ListBox Then
                        FormINPList = .TabPage.Controls(0)
                        SaveOutputList(FileNumber, FormINPList)
                    ElseIf TypeOf .TabPage.Controls(0) Is C1FlexGridClassic Then
                        FormINPGrid = .TabPage.Controls(0)
                        SaveOutputGrid(FileNumber, FormINPGrid)
                    End If

                    PrintLine(FileNumber, "")
                    PrintLine(FileNumber, "")
                End If
            End With

skipJunction:
        Next FormJunctionInp

        'SECTION: Special Location
        'ROUTINE: Sizing Summary
        If IsAutomatedSizingUsedAny() And (FormSizingSummary IsNot Nothing) Then
            Dim SizingSummary As PrintInfo
            Dim Special_Output As System.Collections.Generic.Dictionary(Of String, PrintInfo)
            Special_Output = FormatFormsTemp.Special
            ' Only an entry named "Sizing Summary" produces output; other Special entries are
            ' passed over.
            For Each SizingSummary In Special_Output.Values
                With SizingSummary
                    If Not (.Selected And .Show) Then GoTo SkipSpecial

                    If .Text = "Sizing Summary" Then
                        PrintLine(FileNumber, "")
                        PrintLine(FileNumber, BeginingBanner & "Sizing Summary" & BannerString)
                        PrintLine(FileNumber, "")
                        Dim SummaryText As String = FormSizingSummary.BuildTreeData
                        Dim P As String
                        ' The tree text is split on carriage returns and the line feeds are then
                        ' stripped, so each CRLF-separated line becomes one file line. For
                        ' example, "A" CR LF "B" splits into "A" and LF "B", which are written as
                        ' "A" and "B".
                        For Each P In SummaryText.Split(Convert.ToChar(13))
                            PrintLine(FileNumber, P.Replace(CStr(Convert.ToChar(10)), ""))
                        Next
                        PrintLine(FileNumber, "")
                    End If
                End With
SkipSpecial:
            Next SizingSummary
        End If

        If (IsAutomatedSizingUsedAny()) Then
        End If

        ' This decides whether to make another pass. Only an input pass started by the
        ' extra-model-data option writes the output banner and loops back. A plain model data
        ' save, or the output pass, ends at Jump.
        Select Case PrimaryWindowFlag
            Case 2
                If IsInputWindow AndAlso (FORMOutput.PrintFormat.PrintModelDataExtra = True And BeginLabel = False) Then
                    PrintLine(FileNumber, "")
                    PrintLine(FileNumber, "")
                    BannerCharString = "="
                    BeginLabelString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "BEGINNING OF OUTPUT DATA", "", "", "", "")
                    BeginLabelString = New String(CChar(BannerCharString), 2) & " " & BeginLabelString & " " & New String(CChar(BannerCharString), 2)
                    LengthBanner = BeginLabelString.Length
                    EndLabelString = New String(CChar(BannerCharString), LengthBanner)
                    PrintLine(FileNumber, EndLabelString)
                    PrintLine(FileNumber, BeginLabelString)
                    PrintLine(FileNumber, EndLabelString)
                    PrintLine(FileNumber, "")
                    PrintLine(FileNumber, "")
                    ' BeginLabel, together with PrimaryWindowFlag becoming 3, keeps the output
                    ' banner from being written twice and limits the save to two passes.
                    BeginLabel = True

                    PrimaryWindowFlag = 3
                    F4 = OutputForm
                    FormatFormsTemp = FORMOutput.PrintFormat
                Else
                    GoTo Jump
                End If
            Case Else
                GoTo Jump
        End Select

        ' Re-runs all the section loops with the output window's print format.
        GoTo Back
Jump:

        'CLEAN UP THE MEMORY OF OBJECT VARIABLES
        F4 = Nothing
        Warning = Nothing
        Warning = Nothing
        Warning = Nothing
        General_Renamed = Nothing
        FormINPList = Nothing
        FormINPList = Nothing
        FormINPGrid = Nothing
        FormGeneral = Nothing
        Form7 = Nothing
        FormINPGrid = Nothing
        Pipe = Nothing
        FormPipeInp = Nothing
        FormINPGrid2 = Nothing
        Junction = Nothing
        FormJunctionInp = Nothing
        Warning = Nothing
        FormINPList = Nothing
        FormGrid2 = Nothing


        ' Closing the file flushes everything written through PrintLine; the file is not complete
        ' until this line runs.
        FileClose(FileNumber)

        Exit Sub

    End Sub

    ''' <summary>
    ''' Builds the Save As dialog from the active window. Model data uses the "inp" extension and
    ''' everything else uses "dat".
    ''' </summary>
    Public Sub SaveOutputFileAsDialog()
        Dim FilterString As String
        Dim FormatExtensionString As String
        Dim InitialFileNameString As String
        Dim DefaultExtString As String
        Dim DialogTitleString As String

        If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.MODEL_DATA_WINDOW Then
            FormatExtensionString = "inp"
        Else
            FormatExtensionString = "dat"
        End If

        If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.MODEL_DATA_WINDOW Then
            DialogTitleString = "Save Model Data As"
            FilterString = AFTAppName & " Input (*." & FormatExtensionString & ")|*." & FormatExtensionString
        Else
            DialogTitleString = "Save Output As"
            FilterString = AFTAppName & " Output (*." & FormatExtensionString & ")|*." & FormatExtensionString
        End If

        DefaultExtString = "." & FormatExtensionString

        'PREPARE THE INITIAL FILE NAME BASED ON EXISTING PRJ NAME, AND FILE FORMAT EXTENSION.
        If ProjectName <> "Untitled" And (ProjectName.Substring(ProjectName.Length - 4) = ".fth" Or
            ProjectName.Substring(ProjectName.Length - 4) = ".aro" Or
            ProjectName.Substring(ProjectName.Length - 4) = ".imp" Or
            ProjectName.Substring(ProjectName.Length - 4) = ".xsm") Then
            ' Keeps the project's base name and swaps its four-character extension. For example,
            ' "Plant.fth" becomes "Plant.dat" when saving output.
            InitialFileNameString = ProjectName.Substring(0, ProjectName.Length - 4) & "." & FormatExtensionString
        ElseIf ProjectName <> "Untitled" And (ProjectName.Substring(ProjectName.Length - 4) = ".mrc" Or
            ProjectName.Substring(ProjectName.Length - 4) = ".ttn") Then
            InitialFileNameString = ProjectName.Substring(0, ProjectName.Length - 4) & "." & FormatExtensionString
        Else
            ' An untitled project, or an unrecognized extension, offers a wildcard name such as
            ' "*.dat".
            InitialFileNameString = "*." & FormatExtensionString
        End If

        ' Any result other than Cancel is treated as a file choice, so the error check below runs
        ' before saving.
        Select Case DisplaySaveFileDialog(DialogTitleString, FilterString, DefaultExtString, InitialFileNameString, Nothing, Nothing, True)

            'USER SELECTED CANCEL
            Case Windows.Forms.DialogResult.Cancel
                Exit Sub

            'FILE SELECTED
            Case Else
                'DID A FILE SELECTOR ERROR OCCUR
                If Err.Number Then
                    ' A nonzero Err.Number is turned into readable text by CMDialogErrorCheck,
                    ' shown indented by six spaces under a heading line, and nothing is saved.
                    Dim Output As New System.Text.StringBuilder
                    Output.AppendLine("The following error occurred while saving to file:")
                    Output.AppendLine()
                    Output.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))
                    ShowMessage(Output, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If

                Cursor.Current = Cursors.WaitCursor

                'SET OUTPUT FILE PATHNAME TO OUTPUT FORM (TO UPDATE APPEARANCE OF TREE VIEW SELECTION)
                If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.OUTPUT_WINDOW Then
                    ' Storing the chosen path lets SaveOutputFileDialog later save to it again
                    ' without asking.
                    OutputFilePathName = FORMMDI.CMDialogSave.FileName
                End If
                ' The active window's enum value is passed as PrimaryWindowFlag, and
                ' SaveOutputFile's Select Case branches on its numeric value.
                SaveOutputFile(FORMMDI.CMDialogSave.FileName, FORMMDI.PrimaryWindowActive)
                Cursor.Current = Cursors.Default

        End Select

    End Sub

    ''' <summary>
    ''' Quick save for the output window: it writes straight to the remembered OutputFilePathName,
    ''' and only when no path has been stored yet does it open the Save As dialog.
    ''' </summary>
    Friend Sub SaveOutputFileDialog()

        If Not String.IsNullOrEmpty(OutputFilePathName) Then
            Cursor.Current = Cursors.WaitCursor
            SaveOutputFile(OutputFilePathName, PrimaryWindowEnum.OUTPUT_WINDOW)
            Cursor.Current = Cursors.Default
        Else
            SaveOutputFileAsDialog()
        End If

    End Sub


#End Region

End Module
