' Gathers dialog and file helpers used across the application: help topics and quick-start videos
' chosen by unit system, font selection, PDF export of the output report, warnings about copper
' tubing and stainless steel pipe data, reading a model's reference text, copying database
' sections between files, and a model-file lock scheme. The lock scheme has three parts.
' ProjectPathNameLocked derives a lock-file name from a model path. LockBuildFile removes the lock
' left for the previous path, checks for another user's lock and then writes its own.
' GetFileSaveAsDialog builds the Save As dialog used when a locked model is copied. The font
' routines share FORMMDI's font dialog, and the file readers work on file numbers passed in by the
' caller.
Option Strict Off
Option Explicit On

Partial Module Dialog
#Region "Global Variables"
    
    Dim formCancel As CancelForm
#End Region
#Region "Functions"

    ''' <summary>
    ''' Picks the quick-start video page for English or SI units and hands it to COMMON.LaunchApp.
    ''' The result is LaunchApp's return value, passed back unchanged. A unit value other than these
    ''' two leaves URL unassigned before the call.
    ''' </summary>
    Friend Function LaunchWebVideos(UnitsType As UNITS.unitsystemEnum) As Boolean
        Dim LaunchWebVideos_Error As Boolean

        Dim URL As String
        Select Case UnitsType
            Case UNITS.unitsystemEnum.unitsystemEnglish
                URL = "https://www.vendor.example/arrow-8-quickstart-1?utm_source=a8&utm_medium=full&utm_campaign=hlp_menuclick"
            Case UNITS.unitsystemEnum.unitsystemSI
                URL = "https://www.vendor.example/arrow-8-quickstart-1-si?utm_source=a8&utm_medium=full&utm_campaign=hlp_menuclick"
        End Select

        LaunchWebVideos_Error = COMMON.LaunchApp(URL, 1, False, "")

        Return LaunchWebVideos_Error
    End Function

    '================================================================================
    '   Save PDF Output Report
    '================================================================================
    Friend Sub SaveOutputPDFFile(FileName As String)
        ' Builds a temporary diagram whose document holds the report sections and prints it to the
        ' PDF file given by FileName. The output form's print settings decide which sections are
        ' included and how pages break.
        Dim PrinterForm As PrinterForm
        Dim FORMDia As AFTDiagram
        Dim TempPFIN As PrintFormatProps
        Dim TempPFOUT As PrintFormatProps
        Dim Periph As Single

        PrinterForm = New PrinterForm
        FORMDia = New AFTDiagram
        ' TempPFOUT holds the output form's print settings. Its Font is applied to every section
        ' below, including the input sections.
        TempPFOUT = FORMOutput.PrintFormat
        Periph = 10.0

        ' Formatting is set up before the section properties are read below. Each form's setup
        ' call comes before its sections are added.
        FORMOutput.SetupPrintFormatting()

        FORMDia.AFTCustomPagePrinting = True
        FORMDia.AFTCustomPrintSectionNewPage = TempPFOUT.PrintSectionNewPage

        ' When extra model data is requested, the input form's General, Pipe and Junction sections
        ' go in first, so they come before the matching output sections in the document.
        If TempPFOUT.PrintModelDataExtra Then
            TempPFIN = FORMInput.PrintFormat
            FORMInput.SetupPrintFormatting()
            SetContent(TempPFIN.General, FORMDia, Periph, TempPFOUT.Font)
            SetContent(TempPFIN.Pipe, FORMDia, Periph, TempPFOUT.Font)
            SetContent(TempPFIN.Junction, FORMDia, Periph, TempPFOUT.Font)

        End If
        SetContent(TempPFOUT.General, FORMDia, Periph, TempPFOUT.Font)
        SetContent(TempPFOUT.Pipe, FORMDia, Periph, TempPFOUT.Font)
        SetContent(TempPFOUT.Junction, FORMDia, Periph, TempPFOUT.Font)
        ' An empty text object is added to the diagram document after all the sections.
        FORMDia.Document.Add(New Northwoods.Go.GoText)

        'Configure Printing Properties
        FORMDia.AFTPageConfiguration = PrintPageConfigs(3).Clone
        FORMDia.AFTPageConfiguration.Filename = FileName
        FORMDia.AFTPageConfiguration.ExportAs = ExportEnum.pdf

        'Print
        FORMDia.Print()
        ' The configuration is cloned back into slot 3 after printing, so any page settings
        ' changed during the print are kept for the next export.
        PrintPageConfigs(3) = FORMDia.AFTPageConfiguration.Clone
    End Sub


    '================================================================================
    '   Version 8 Font Dialog Replacement 
    '================================================================================
    Friend Sub FontSelectDialogGeneral(ByRef LocalFont As System.Drawing.Font, ByRef CancelOp As Boolean)

        ' Each style starts as Regular, which is zero, so OR-ing the four values gives only the
        ' styles the current font has. For example, a bold italic font gives Bold Or Italic.
        Dim CurrentFontStyleB As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular
        Dim CurrentFontStyleI As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular
        Dim CurrentFontStyleU As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular
        Dim CurrentFontStyleS As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular

        ' CancelOp is cleared first, so it is True only when the dialog was shown and closed
        ' without OK.
        CancelOp = False
        Try
            With FORMMDI.CMDialogFont
                'Set initial dialog settings
                .FontMustExist = True
                ' The dialog limits sizes to the range 6 to 42.
                .MinSize = 6
                .MaxSize = 42

                If LocalFont.Bold Then CurrentFontStyleB = System.Drawing.FontStyle.Bold
                If LocalFont.Italic Then CurrentFontStyleI = System.Drawing.FontStyle.Italic
                If LocalFont.Underline Then CurrentFontStyleU = System.Drawing.FontStyle.Underline
                If LocalFont.Strikeout Then CurrentFontStyleS = System.Drawing.FontStyle.Strikeout

                .Font = New System.Drawing.Font(LocalFont.Name, LocalFont.Size, CurrentFontStyleB Or CurrentFontStyleI Or CurrentFontStyleU Or CurrentFontStyleS)
                If .ShowDialog() = DialogResult.OK Then
                    ' LocalFont is replaced only on OK. On cancel, or if an exception is caught
                    ' below, the caller's font stays as it was.
                    LocalFont = .Font
                Else
                    CancelOp = True
                End If

            End With

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Looks for the text "Copper Tubing" in each pipe's list data, scenario by scenario. If it is
    ''' found, one warning tells the user to check pipe inner diameters. The search stops at the
    ''' first match.
    ''' </summary>
    Private Sub CheckCooperTubing()
        Dim i As Integer
        Dim j As Integer
        Dim PipeDataList As String
        Dim LocalMessage As String
        Dim UsingCooper As Boolean

        UsingCooper = False
        ' Scenarios are numbered from 1 and pipes within a scenario from 0.
        For i = 1 To ScenarioMgr.NumScenarios
            With ScenarioMgr.Scenario(i)
                For j = 0 To .NumScenarioPipes - 1
                    PipeDataList = .ScenarioPipeListData(j, False)
                    If PipeDataList.IndexOf("Copper Tubing") >= 0 Then
                        UsingCooper = True
                        ' Exit For leaves only the pipe loop, so the scenario loop checks the flag
                        ' and exits on its own.
                        Exit For
                    End If
                Next j
            End With
            If UsingCooper Then Exit For
        Next i
        If UsingCooper Then
            ' With more than one scenario, the message adds the advice to start checking in the
            ' Base Scenario.
            If ScenarioMgr.NumScenarios > 1 Then
                LocalMessage = "This model is using Copper Tubing in one or more scenarios. The database " & _
                "has been updated to correct the inner diameter of Copper Tubing. Please open each pipe and verify the data " & _
                "(press F5 to jump from pipe to pipe). This should be done starting in the Base Scenario."

            Else
                LocalMessage = "This model is using Copper Tubing. The database " & _
                "has been updated to correct the inner diameter of Copper Tubing. Please open each pipe and verify the data " & _
                "(press F5 to jump from pipe to pipe)."

            End If
            ShowMessage(LocalMessage, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

        End If

    End Sub

    ''' <summary>
    ''' Same search as CheckCooperTubing, but for "Stainless Steel" and a warning about roughness.
    ''' It shows at most one message however many pipes match.
    ''' </summary>
    Private Sub CheckStainlessSteel()
        Dim i As Integer
        Dim j As Integer
        Dim PipeDataList As String
        Dim LocalMessage As String
        Dim UsingStainless As Boolean

        UsingStainless = False
        For i = 1 To ScenarioMgr.NumScenarios
            With ScenarioMgr.Scenario(i)
                For j = 0 To .NumScenarioPipes - 1
                    PipeDataList = .ScenarioPipeListData(j, False)
                    If PipeDataList.IndexOf("Stainless Steel") >= 0 Then
                        UsingStainless = True
                        Exit For
                    End If
                Next j
            End With
            If UsingStainless Then Exit For
        Next i
        If UsingStainless Then
            If ScenarioMgr.NumScenarios > 1 Then
                LocalMessage = "This model is using Stainless Steel in one or more scenarios. The database " & _
                "has been updated to correct the roughness of Stainless Steel. Please open each pipe and verify the data " & _
                "(press F5 to jump from pipe to pipe). This should be done starting in the Base Scenario."

            Else
                LocalMessage = "This model is using Stainless Steel. The database " & _
                "has been updated to correct the roughness of Stainless Steel. Please open each pipe and verify the data " & _
                "(press F5 to jump from pipe to pipe)."
            End If
            ShowMessage(LocalMessage, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

        End If

    End Sub

    ''' <summary>
    ''' Returns 0 when the "[SCENARIO  MANAGER]" heading is not found. When it is found, the result
    ''' is -2 if EXE_Mode is off. With EXE_Mode on, the result is -1 if DemoType is 2 and 1
    ''' otherwise.
    ''' </summary>
    Friend Function CheckForDemo2File(ByVal FileNum As Integer) As Integer
        Dim ErrFlag As Integer
        Dim LocalHeading As String

        ' Errors are ignored only when EXE_Mode is on, so a failed read still returns the 0 set
        ' below.
        If EXE_Mode Then
            On Error Resume Next
        End If
        CheckForDemo2File = 0
        ErrFlag = 0

        LocalHeading = "[SCENARIO  MANAGER]"
        NEWFindHeading(FileNum, LocalHeading, ErrFlag, False, False)

        If ErrFlag = 0 Then
            If EXE_Mode = False Then CheckForDemo2File = -2
            If EXE_Mode = True Then
                If DemoType = 2 Then
                    CheckForDemo2File = -1
                Else
                    CheckForDemo2File = 1
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Copies one or more headed sections from one open file to another. Each copied section is a
    ''' blank line, the heading, and then the source lines up to the first blank line or the end of
    ''' the file.
    ''' </summary>
    Private Sub CopyDBField(ByVal FieldID As Integer, ByVal FromFileNum As Integer, ByVal ToFileNum As Integer)
        Dim LocalLine As String
        Dim Label As String
        Dim PipeListCount As Integer
        Dim ErrFlag As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If
        PipeListCount = 0

        Do
            ' FieldID 2 loops over custom headers 1 through 29. Every other FieldID leaves
            ' PipeListCount at 0, so the Do loop runs once with a single database section header.
            Select Case FieldID
                Case 2
                    PipeListCount = PipeListCount + 1
                    Label = AllJctTypeObj.GetCustomHeader(PipeListCount)
                Case Else
                    Label = DatabaseObj(1).GetDBSectionHeader(FieldID, False)
            End Select
            FindHeading(FromFileNum, Label, ErrFlag, False, False)
            ' A heading that is not found is skipped, and for FieldID 2 the loop moves on to the
            ' next custom header.
            If ErrFlag = 0 Then
                Print(ToFileNum, " ")
                Print(ToFileNum, Label)
                Do Until EOF(FromFileNum)
                    LocalLine = LineInput(FromFileNum)
                    If String.IsNullOrWhiteSpace(LocalLine) Then Exit Do
                    Print(ToFileNum, LocalLine)
                Loop
            End If
            ' After header 29 the counter wraps to 0, which ends the loop. For example, counts 1,
            ' 2 and so on up to 29 each copy one section, and then the loop stops.
            If PipeListCount = 29 Then PipeListCount = 0
        Loop Until PipeListCount = 0
    End Sub

    ''' <summary>
    ''' Shows a warning with three lines: a read error in the application, the location passed in,
    ''' and a note that defaults are used.
    ''' </summary>
    Friend Sub DispErrMsg(ByVal ErrLocation As String)
        Dim ErrorMsg As String

        ErrorMsg = "An error occurred reading file into " & AFTAppName & "."
        ErrorMsg = ErrorMsg & vbCrLf & ErrLocation & "."
        ErrorMsg = ErrorMsg & vbCrLf & "Using " & AppName & " defaults."
        ShowMessage(ErrorMsg, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    ''' <summary>
    ''' Sets the printer form's color and content flags for the window being printed. Calculation,
    ''' limits, field info and grid search windows print in color with no background, grid, selected
    ''' or hidden objects. The diagram and visual flow windows copy their own black-and-white,
    ''' background and grid settings. A value matching no case leaves all properties unchanged.
    ''' </summary>
    Friend Sub SetBasicPrinterProperties(Optional ByVal PrimaryWindow As Integer = 0)
        With PrinterForm
            Select Case PrimaryWindow
                Case FYIType.CalculationWindow, FYIType.LimitsWindow, _
                    FYIType.FieldInfoWindow, FYIType.GridSearchWindow
                    .Monochrome = False
                    .PrintSelectedObjects = False
                    .PrintHiddenObjects = False
                    .PrintBackgroundPicture = False
                    .PrintGrid = False
                Case FYIType.DiagramWindow
                    .Monochrome = CBool(FORMWorkspace.AllBW)
                    .PrintSelectedObjects = False
                    .PrintHiddenObjects = False
                    .PrintBackgroundPicture = CBool(FORMWorkspace.PrintBackgroundPicture)
                    .PrintGrid = CBool(FORMWorkspace.PrintGrid)
                Case FYIType.VisualFlowFieldWindow
                    .Monochrome = CBool(FORMVisual.AllBW)
                    .PrintSelectedObjects = False
                    .PrintHiddenObjects = False
                    .PrintBackgroundPicture = CBool(FORMVisual.PrintBackgroundPicture)
                    .PrintGrid = CBool(FORMVisual.PrintGrid)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Returns the width in characters that a grid column needs: the longest line of the header
    ''' cell, split at vbCrLf, or the longest trimmed body cell, whichever is greater.
    ''' </summary>
    Private Function FindMaxColumnCharacters(ByVal GridControl As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Column As Integer)
        Dim ColumnText As String
        Dim NextRow As Long
        Dim MaxChars As Long
        Dim IndexCR As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If
        MaxChars = 0
        IndexCR = -1
        ColumnText = GridControl.TextMatrix(0, Column).Trim
        Do
            ' IndexCR + 2 is the first line's length plus the two characters of vbCrLf, passed to
            ' RightX to move on to the next header line.
            If IndexCR >= 0 Then
                ColumnText = RightX(ColumnText, IndexCR + 2).Trim
            End If
            IndexCR = ColumnText.IndexOf(vbCrLf)
            Dim FirstChars As String
            If IndexCR >= 0 Then
                FirstChars = ColumnText.Substring(0, IndexCR)
            Else
                FirstChars = ColumnText.Trim
            End If
            If FirstChars.Length > MaxChars Then
                MaxChars = FirstChars.Length
            End If
        Loop Until IndexCR = -1
        For NextRow = 1 To GridControl.Rows - 1
            ' Body cells are trimmed in the grid itself before they are measured, so the grid's
            ' stored text changes as a side effect.
            GridControl.TextMatrix(NextRow, Column) = GridControl.TextMatrix(NextRow, Column).Trim
            If GridControl.TextMatrix(NextRow, Column).Length > MaxChars Then
                MaxChars = GridControl.TextMatrix(NextRow, Column).Length
            End If
        Next
        Return MaxChars
    End Function

    ''' <summary>
    ''' Opens the shared font dialog with the current print font and stores the choice in the
    ''' module's print font settings. Only name, size, bold and italic are carried over.
    ''' </summary>
    Friend Sub FontSelectDialog()
        Dim CurrentFontStyleB As System.Drawing.FontStyle
        Dim CurrentFontStyleI As System.Drawing.FontStyle
        Dim DlgRes As DialogResult
        Dim ErrMsg As System.Text.StringBuilder

        With FORMMDI.CMDialogFont
            'Set initial dialog settings
            .FontMustExist = True
            .MinSize = 6
            .MaxSize = 42
            ' PrintFontBold and PrintFontItalic are tested as numbers, so any nonzero value counts
            ' as set.
            If PrintFontBold Then CurrentFontStyleB = System.Drawing.FontStyle.Bold
            If PrintFontItalic Then CurrentFontStyleI = System.Drawing.FontStyle.Italic
            .Font = New System.Drawing.Font(PrintFontName, PrintFontSize, CurrentFontStyleB Or CurrentFontStyleI)

            DlgRes = .ShowDialog()
            If DlgRes = DialogResult.Cancel Then
                'User pressed cancel button
            ElseIf Err.Number Then
                ErrMsg = New System.Text.StringBuilder()
                ErrMsg.AppendLine("The following error occurred while selecting fonts:")
                ErrMsg.AppendLine()
                ErrMsg.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))

                ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            Else
                'Save the current settings
                PrintFontName = .Font.Name
                PrintFontSize = .Font.Size
                ' CInt of a Boolean gives -1 for True and 0 for False, which the nonzero tests
                ' above read back as set and not set.
                PrintFontBold = CInt(.Font.Bold)
                PrintFontItalic = CInt(.Font.Italic)
            End If

        End With
    End Sub

    Private Sub OnFileOPen_HelpClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Opens a fixed help topic ID from the application help file, using the sender's container
        ' as the parent.
        Help.ShowHelp(sender.container, FORMMDI.Application_Help.HelpNamespace, HelpNavigator.TopicId, CType(568, Global.System.String))
    End Sub

    ' Open the help topic by number, either as a web help link or from the local help file
    Friend Sub Get_Help(ByVal HelpTopic As Integer)

        If UseURLHelpLinks Then
            HelpSource.OpenHelpLink(HelpTopic)
        Else
            Help.ShowHelp(FORMMDI, FORMMDI.Application_Help.HelpNamespace, HelpNavigator.TopicId, CStr(HelpTopic))
        End If

    End Sub
    ''' <summary>
    ''' Opens the same topic number in the English or SI examples help file, chosen by unit system.
    ''' Any other unit value opens nothing.
    ''' </summary>
    Friend Sub Get_ExamplesHelp(UnitsType As UNITS.unitsystemEnum, ByVal HelpTopic As Integer)
        Select Case UnitsType
            Case UNITS.unitsystemEnum.unitsystemEnglish
                Help.ShowHelp(FORMMDI, FORMMDI.Examples_Help_US.HelpNamespace, HelpNavigator.TopicId, CStr(HelpTopic))
            Case UNITS.unitsystemEnum.unitsystemSI
                Help.ShowHelp(FORMMDI, FORMMDI.Examples_Help_SI.HelpNamespace, HelpNavigator.TopicId, CStr(HelpTopic))
        End Select

    End Sub
    ''' <summary>
    ''' Reads the text under the "[Reference]" heading into the first scenario's output reference
    ''' and into OutputData. ErrFlag stays above 0 when the heading is missing and is set to 0 after
    ''' a read.
    ''' </summary>
    Private Sub LoadReference(ByVal FileNum As Integer, ByRef ErrFlag As Integer)
        Dim LocalLine As String
        Dim NextLine As String
        Dim LocalHeading As String

        LocalHeading = "[Reference]"
        NEWFindHeading(FileNum, LocalHeading, ErrFlag, False, False)
        If ErrFlag > 0 Then Exit Sub

        If Not NewEOF(FileNum) Then
            ' The first line after the heading is always taken, even if it starts with "[".
            NextLine = NewLineInput(FileNum)
            LocalLine = NextLine.Trim
            Do Until NewEOF(FileNum)
                NextLine = NewLineInput(FileNum)
                ' Reading stops at the next line that begins with "[", which marks a new section.
                ' The length test is there because Substring on an empty line would throw. Empty
                ' lines are kept, and each line is trimmed and joined with vbCrLf.
                If Not String.IsNullOrEmpty(NextLine) AndAlso NextLine.Substring(0, 1) = "[" Then Exit Do
                LocalLine = LocalLine & vbCrLf & NextLine.Trim
            Loop
            ' The stored reference is replaced only when the joined text is not empty.
            If Not String.IsNullOrEmpty(LocalLine) Then
                ScenarioMgr.Scenario(1).ResetOutputReference(LocalLine)
                OutputData.OutputReference = LocalLine
            End If
        End If

        ErrFlag = 0

    End Sub

    ''' <summary>
    ''' Builds the lock-file path by keeping the path up to the last dot and replacing the extension
    ''' with the joined CommonStrings.AFTtoAsc result of each extension character. For example,
    ''' "C:\Models\pump.aro" keeps "C:\Models\pump" and converts the three characters a, r and o. An
    ''' empty name, "UNTITLED" or any exception returns "".
    ''' </summary>
    Friend Function ProjectPathNameLocked(ByVal filename As String) As String
        Dim ProjectPathNameRet As String
        Dim ext As String
        Dim prefix As String
        Dim extlocked As String

        Try
            If Not (filename = "") And Not (CommonStrings.ToUpperAFT(filename) = "UNTITLED") Then
                ' A name with no dot makes LastIndexOf return -1, so Substring throws and the
                ' Catch returns "".
                prefix = filename.Substring(0, filename.LastIndexOf("."))
                ext = filename.Substring(filename.LastIndexOf(".") + 1)
                extlocked = ""
                For i = 0 To ext.Length - 1
                    extlocked += CommonStrings.AFTtoAsc(CStr(ext(i))).ToString
                Next
                ProjectPathNameRet = prefix + "." + extlocked
            Else
                ProjectPathNameRet = ""
            End If
        Catch ex As Exception
            ProjectPathNameRet = ""
        End Try
        Return ProjectPathNameRet
    End Function

    ''' <summary>
    ''' Returns True when the model may be opened as is, and False when the user cancels or copies
    ''' the model to a new name. A copy's path is returned through newfilename. Nothing is done when
    ''' the path has not changed, is "UNTITLED" or has no dot.
    ''' </summary>
    Friend Function LockBuildFile(ByVal override As Boolean, Optional ByRef newfilename As String = "") As Boolean
        Dim lockfilename As String
        Dim writer As System.IO.TextWriter
        Dim reader As System.IO.TextReader
        Dim lockinfo As String
        Dim lockowner As String
        Dim msg As String
        Dim gf As GeneralOptionsForm

        Try
            If ProjectPathNamePrev = ProjectPathName Or CommonStrings.ToUpperAFT(ProjectPathName) = "UNTITLED" Or Not ProjectPathName.Contains(".") Then
                'No filename change
            Else
                ' The lock for the previous path is removed first. Its hidden attribute is cleared
                ' before Kill, so the old model no longer shows as locked once this instance moves
                ' to a new file.
                lockfilename = ProjectPathNameLocked(ProjectPathNamePrev)
                If System.IO.File.Exists(lockfilename) Then
                    System.IO.File.SetAttributes(lockfilename, System.IO.FileAttributes.Normal)
                    Kill(lockfilename)
                End If

                lockfilename = ProjectPathNameLocked(ProjectPathName)
                ' An existing lock for the new path means another instance holds it. With override
                ' set, the lock is removed without asking.
                If System.IO.File.Exists(lockfilename) Then 'Model file is locked
                    If override Then 'remove lock and open the model file for editing
                        System.IO.File.SetAttributes(lockfilename, System.IO.FileAttributes.Normal)
                        Kill(lockfilename)
                    Else
                        reader = My.Computer.FileSystem.OpenTextFileReader(lockfilename)
                        lockinfo = reader.ReadToEnd
                        reader.Close()

                        gf = New GeneralOptionsForm

                        ' The owner is the text after the last "User: " in the lock file, cut
                        ' after any backslash and trimmed. For example, "DOMAIN\name" gives
                        ' "name".
                        lockowner = lockinfo.Substring(lockinfo.LastIndexOf("User: ") + 6)
                        If lockowner.Contains("\") Then lockowner = lockowner.Substring(lockowner.LastIndexOf("\") + 1)
                        lockowner = lockowner.Trim

                        msg = ""
                        msg &= "The model file you are attempting to open is locked by another user." & vbCrLf & vbCrLf
                        msg &= "File Path:" & vbCrLf & vbCrLf
                        msg = msg & "     " & ProjectPathName & vbCrLf & vbCrLf
                        msg &= "Lock Details: " & vbCrLf & vbCrLf
                        msg &= lockinfo
                        msg &= vbCrLf
                        msg &= "WARNING:" & vbCrLf
                        msg = msg & "Changes made by " & lockowner & " will be lost if you choose to remove the lock"
                        msg &= " and save the model in its current location." & vbCrLf

                        gf.Text = "Model File Locked By Another User"
                        gf.LBL_GeneralOptions.Text = msg
                        gf.NumOptions = 3
                        gf.OPT_GeneralOptions_Option1.Text = "Remove the lock and open the model file"
                        gf.OPT_GeneralOptions_Option2.Text = "Copy model file to new name and open this new file"
                        gf.OPT_GeneralOptions_Option3.Text = "Cancel the operation (and copy info to clipboard)"
                        ' Cancel is preselected, so pressing OK without a change cancels and
                        ' copies the message to the clipboard.
                        gf.OPT_GeneralOptions_Option3.Checked = True
                        gf.ArrangeForm(False)
                        gf.HelpID = 0

                        If gf.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ' Removing the lock falls through to the code below, which writes a
                            ' new lock under this user's name.
                            If gf.OPT_GeneralOptions_Option1.Checked Then
                                System.IO.File.SetAttributes(lockfilename, System.IO.FileAttributes.Normal)
                                Kill(lockfilename)
                            End If
                            If gf.OPT_GeneralOptions_Option2.Checked Then 'Save As
                                'Launch the file dialog for the user to confirm the save location and file name
                                Dim SaveAsDialog As System.Windows.Forms.SaveFileDialog
                                SaveAsDialog = GetFileSaveAsDialog()
                                Dim done As Boolean = False
                                SaveAsDialog.InitialDirectory = ProjectDir
                                SaveAsDialog.FileName = ProjectPathName
                                SaveAsDialog.Title = "Choose a New Name for the Model File"
                                ' The Save As dialog repeats until the user picks a different name
                                ' that is either new or confirmed for overwrite. Dismissing the
                                ' dialog ends with False and makes no copy.
                                Do Until done
                                    If SaveAsDialog.ShowDialog = DialogResult.OK Then
                                        ' Copying onto the model's own path is refused, because
                                        ' the copy must be a different file.
                                        If ProjectPathName = SaveAsDialog.FileName Then
                                            Dim LocalMessage As String = "Please choose a file name that is different from the original file name."
                                            ShowMessage(LocalMessage, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                                        ElseIf System.IO.File.Exists(SaveAsDialog.FileName) Then

                                            Dim LocalMessage As String = "Do you want to overwrite '" & SaveAsDialog.FileName & "'?"

                                            If ShowMessage(LocalMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Nothing, -1, MessageBoxDefaultButton.Button2, Nothing) = System.Windows.Forms.DialogResult.Yes Then
                                                ' The original model is copied, not moved. Its lock
                                                ' stays in place, and the caller opens the copy
                                                ' through newfilename.
                                                My.Computer.FileSystem.CopyFile(ProjectPathName, SaveAsDialog.FileName, overwrite:=True)
                                                newfilename = SaveAsDialog.FileName
                                                done = True
                                                LockBuildFile = False
                                                Exit Function
                                            End If
                                        Else
                                            My.Computer.FileSystem.CopyFile(ProjectPathName, SaveAsDialog.FileName, overwrite:=True)
                                            newfilename = SaveAsDialog.FileName
                                            done = True
                                            LockBuildFile = False
                                            Exit Function
                                        End If
                                    Else
                                        done = True
                                        LockBuildFile = False
                                        Exit Function
                                    End If
                                Loop
                            End If
                            If gf.OPT_GeneralOptions_Option3.Checked Then
                                Clipboard.SetText(msg)
                                LockBuildFile = False
                                Exit Function
                            End If
                        Else
                            ' Closing the options form without OK also returns False.
                            LockBuildFile = False
                            Exit Function
                        End If
                    End If
                End If
                ' ProjectPathNamePrev is updated before the new lock is written, so the next call
                ' deletes this lock when the path changes again.
                ProjectPathNamePrev = ProjectPathName
                ' The lock file is overwritten with date, time, computer and user. The "User: "
                ' line is the one the owner parse above reads back. The file is then hidden.
                writer = My.Computer.FileSystem.OpenTextFileWriter(lockfilename, False)
                writer.WriteLine("     Date: " & Now.ToShortDateString)
                writer.WriteLine("     Time: " & Now.ToShortTimeString)
                writer.WriteLine("     Computer: " & My.Computer.Name)
                writer.WriteLine("     User: " & My.User.Name)
                writer.Close()
                System.IO.File.SetAttributes(lockfilename, System.IO.FileAttributes.Hidden)
            End If
            LockBuildFile = True
        Catch ex As Exception
            ' Any exception, such as a lock file that cannot be read or written, still returns
            ' True, so a lock failure does not stop the model from opening.
            LockBuildFile = True
        End Try
    End Function


    ''' <summary>
    ''' Builds a Save As dialog for .aro files. OverwritePrompt is off because LockBuildFile asks
    ''' its own overwrite question. CheckPathExists makes the dialog reject folders that do not
    ''' exist.
    ''' </summary>
    Public Function GetFileSaveAsDialog() As System.Windows.Forms.SaveFileDialog
        Dim SaveAs As System.Windows.Forms.SaveFileDialog

        SaveAs = New System.Windows.Forms.SaveFileDialog

        With SaveAs
            .OverwritePrompt = False
            .CheckPathExists = True
            .Title = "Save As"
            .Filter = "Arrow (*.aro)|*.aro"
            .FilterIndex = 1
            .DefaultExt = "aro"
            .FileName = "*.aro"
        End With

        Return SaveAs

    End Function

#End Region
End Module
