' Loads and saves printer page settings and transient event lists in the program's INI text
' format. PrintPageConfigRead looks up one key per page property through GetInputLine, and each
' key holds comma-separated values for page configurations 1 to 5. Write_INI_PrintPageConfig
' rewrites only the [PrintPageConfig] section of the INI file through a temporary copy, with
' Dialog.SavePrintPageConfig supplying the section body. SaveAllEvents and ReadAllEvents form a
' matching pair: the numbered key names written by one are the names looked up by the other.
' Option Compare Text makes the = and <> string comparisons here case-insensitive, so section
' headers match regardless of case.
Option Compare Text

Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Native
Imports DevExpress.Spreadsheet
Imports System.ComponentModel
Imports DevExpress.Utils

Partial Module IOFILES
    ''' <summary>
    ''' Reads each page property key in turn and spreads its comma-separated values across
    ''' PrintPageConfigs(1) to (5), and element 0 of each split is never used. When GetInputLine
    ''' reports NumRead as 0, those properties keep their current values. A conversion failure, or a
    ''' line with fewer than six fields, jumps to the outer Catch. The remaining keys are then not
    ''' read, while configs already assigned keep their new values.
    ''' </summary>
    Public Sub PrintPageConfigRead(ByRef ErrLocation As String)

        Try
            Dim InputLine As String
            Dim NumRead As Integer = 0
            Dim Line() As String

            InputLine = ""
            GetInputLine("BoxFont", NumRead, InputLine, ErrLocation)
            If NumRead > 0 Then
                Line = InputLine.Split(CChar(","))
                ' Commas and line breaks inside a value are stored as the characters with codes 20
                ' and 21 so they survive the comma split. The Replace calls turn them back into a
                ' comma and CRLF before the text goes to FontFromString.
                PrinterMod.PrintPageConfigs(1).BoxFont = CommonControls.FontFromString(Line(1).Replace(Convert.ToChar(20), ",").Replace(Convert.ToChar(21), vbCrLf))
                PrinterMod.PrintPageConfigs(2).BoxFont = CommonControls.FontFromString(Line(2).Replace(Convert.ToChar(20), ",").Replace(Convert.ToChar(21), vbCrLf))
                PrinterMod.PrintPageConfigs(3).BoxFont = CommonControls.FontFromString(Line(3).Replace(Convert.ToChar(20), ",").Replace(Convert.ToChar(21), vbCrLf))
                PrinterMod.PrintPageConfigs(4).BoxFont = CommonControls.FontFromString(Line(4).Replace(Convert.ToChar(20), ",").Replace(Convert.ToChar(21), vbCrLf))
                PrinterMod.PrintPageConfigs(5).BoxFont = CommonControls.FontFromString(Line(5).Replace(Convert.ToChar(20), ",").Replace(Convert.ToChar(21), vbCrLf))
            End If

            GetInputLine("BoxHeight", NumRead, InputLine, ErrLocation)
            If NumRead > 0 Then
                Line = InputLine.Split(CChar(","))
                PrinterMod.PrintPageConfigs(1).BoxHeight = CInt(Line(1))
                PrinterMod.PrintPageConfigs(2).BoxHeight = CInt(Line(2))
                PrinterMod.PrintPageConfigs(3).BoxHeight = CInt(Line(3))
                PrinterMod.PrintPageConfigs(4).BoxHeight = CInt(Line(4))
                PrinterMod.PrintPageConfigs(5).BoxHeight = CInt(Line(5))
            End If

            GetInputLine("BoxMiddleText", NumRead, InputLine, ErrLocation)
            If NumRead > 0 Then
                ' Only this key has its own Try. A bad text line is swallowed here, so configs
                ' before the failing index get the new text and the rest keep their old text.
                ' Reading then continues with BoxPosition.
                Try
                    Line = InputLine.Split(CChar(","))
                    PrinterMod.PrintPageConfigs(1).BoxMiddleText = Line(1).Replace(Convert.ToChar(20), ",").Replace(Convert.ToChar(21), vbCrLf)
                    PrinterMod.PrintPageConfigs(2).BoxMiddleText = Line(2).Replace(Convert.ToChar(20), ",").Replace(Convert.ToChar(21), vbCrLf)
                    PrinterMod.PrintPageConfigs(3).BoxMiddleText = Line(3).Replace(Convert.ToChar(20), ",").Replace(Convert.ToChar(21), vbCrLf)
                    PrinterMod.PrintPageConfigs(4).BoxMiddleText = Line(4).Replace(Convert.ToChar(20), ",").Replace(Convert.ToChar(21), vbCrLf)
                    PrinterMod.PrintPageConfigs(5).BoxMiddleText = Line(5).Replace(Convert.ToChar(20), ",").Replace(Convert.ToChar(21), vbCrLf)
                Catch ex As Exception

                End Try

            End If

            GetInputLine("BoxPosition", NumRead, InputLine, ErrLocation)
            If NumRead > 0 Then
                Line = InputLine.Split(CChar(","))
                ' Positions are stored as the enum's integer value and turned back into
                ' PrinterForm.BoxPositionEnum with CType.
                PrinterMod.PrintPageConfigs(1).BoxPosition = CType(CInt(Line(1)), PrinterForm.BoxPositionEnum)
                PrinterMod.PrintPageConfigs(2).BoxPosition = CType(CInt(Line(2)), PrinterForm.BoxPositionEnum)
                PrinterMod.PrintPageConfigs(3).BoxPosition = CType(CInt(Line(3)), PrinterForm.BoxPositionEnum)
                PrinterMod.PrintPageConfigs(4).BoxPosition = CType(CInt(Line(4)), PrinterForm.BoxPositionEnum)
                PrinterMod.PrintPageConfigs(5).BoxPosition = CType(CInt(Line(5)), PrinterForm.BoxPositionEnum)
            End If

            GetInputLine("ImagePath", NumRead, InputLine, ErrLocation)
            If NumRead > 0 Then
                Line = InputLine.Split(CChar(","))
                ' Image paths use the same code-20 and code-21 escaping, so a path containing a
                ' comma still splits into exactly one field per config.
                PrinterMod.PrintPageConfigs(1).ImagePath = Line(1).Replace(Convert.ToChar(20), ",").Replace(Convert.ToChar(21), vbCrLf)
                PrinterMod.PrintPageConfigs(2).ImagePath = Line(2).Replace(Convert.ToChar(20), ",").Replace(Convert.ToChar(21), vbCrLf)
                PrinterMod.PrintPageConfigs(3).ImagePath = Line(3).Replace(Convert.ToChar(20), ",").Replace(Convert.ToChar(21), vbCrLf)
                PrinterMod.PrintPageConfigs(4).ImagePath = Line(4).Replace(Convert.ToChar(20), ",").Replace(Convert.ToChar(21), vbCrLf)
                PrinterMod.PrintPageConfigs(5).ImagePath = Line(5).Replace(Convert.ToChar(20), ",").Replace(Convert.ToChar(21), vbCrLf)
            End If

            GetInputLine("Landscape", NumRead, InputLine, ErrLocation)
            If NumRead > 0 Then
                Line = InputLine.Split(CChar(","))
                ' CBool accepts the text True or False as well as numeric strings, where any
                ' nonzero number gives True and 0 gives False.
                PrinterMod.PrintPageConfigs(1).Landscape = CBool(Line(1))
                PrinterMod.PrintPageConfigs(2).Landscape = CBool(Line(2))
                PrinterMod.PrintPageConfigs(3).Landscape = CBool(Line(3))
                PrinterMod.PrintPageConfigs(4).Landscape = CBool(Line(4))
                PrinterMod.PrintPageConfigs(5).Landscape = CBool(Line(5))
            End If

            GetInputLine("LineColor", NumRead, InputLine, ErrLocation)
            If NumRead > 0 Then
                Line = InputLine.Split(CChar(","))
                ' Colors are stored as OLE color integers, which hold red in the low byte. So 255
                ' reads back as red and 16711680 as blue.
                PrinterMod.PrintPageConfigs(1).LineColor = System.Drawing.ColorTranslator.FromOle(CInt(Line(1)))
                PrinterMod.PrintPageConfigs(2).LineColor = System.Drawing.ColorTranslator.FromOle(CInt(Line(2)))
                PrinterMod.PrintPageConfigs(3).LineColor = System.Drawing.ColorTranslator.FromOle(CInt(Line(3)))
                PrinterMod.PrintPageConfigs(4).LineColor = System.Drawing.ColorTranslator.FromOle(CInt(Line(4)))
                PrinterMod.PrintPageConfigs(5).LineColor = System.Drawing.ColorTranslator.FromOle(CInt(Line(5)))
            End If

            GetInputLine("LineStyle", NumRead, InputLine, ErrLocation)
            If NumRead > 0 Then
                Line = InputLine.Split(CChar(","))
                ' The integer is the DashStyle value, for example 0 for Solid and 1 for Dash.
                PrinterMod.PrintPageConfigs(1).LineStyle = CType(CInt(Line(1)), System.Drawing.Drawing2D.DashStyle)
                PrinterMod.PrintPageConfigs(2).LineStyle = CType(CInt(Line(2)), System.Drawing.Drawing2D.DashStyle)
                PrinterMod.PrintPageConfigs(3).LineStyle = CType(CInt(Line(3)), System.Drawing.Drawing2D.DashStyle)
                PrinterMod.PrintPageConfigs(4).LineStyle = CType(CInt(Line(4)), System.Drawing.Drawing2D.DashStyle)
                PrinterMod.PrintPageConfigs(5).LineStyle = CType(CInt(Line(5)), System.Drawing.Drawing2D.DashStyle)
            End If

            GetInputLine("LineWidth", NumRead, InputLine, ErrLocation)
            If NumRead > 0 Then
                Line = InputLine.Split(CChar(","))
                PrinterMod.PrintPageConfigs(1).LineWidth = CInt(Line(1))
                PrinterMod.PrintPageConfigs(2).LineWidth = CInt(Line(2))
                PrinterMod.PrintPageConfigs(3).LineWidth = CInt(Line(3))
                PrinterMod.PrintPageConfigs(4).LineWidth = CInt(Line(4))
                PrinterMod.PrintPageConfigs(5).LineWidth = CInt(Line(5))
            End If

            GetInputLine("marginBottom", NumRead, InputLine, ErrLocation)
            If NumRead > 0 Then
                Line = InputLine.Split(CChar(","))
                ' Margin text goes through CDecimalRead, and the result is narrowed to Single for
                ' the config field.
                PrinterMod.PrintPageConfigs(1).marginBottom = CSng(CDecimalRead(Line(1)))
                PrinterMod.PrintPageConfigs(2).marginBottom = CSng(CDecimalRead(Line(2)))
                PrinterMod.PrintPageConfigs(3).marginBottom = CSng(CDecimalRead(Line(3)))
                PrinterMod.PrintPageConfigs(4).marginBottom = CSng(CDecimalRead(Line(4)))
                PrinterMod.PrintPageConfigs(5).marginBottom = CSng(CDecimalRead(Line(5)))
            End If

            GetInputLine("marginLeft", NumRead, InputLine, ErrLocation)
            If NumRead > 0 Then
                Line = InputLine.Split(CChar(","))
                PrinterMod.PrintPageConfigs(1).marginLeft = CSng(CDecimalRead(Line(1)))
                PrinterMod.PrintPageConfigs(2).marginLeft = CSng(CDecimalRead(Line(2)))
                PrinterMod.PrintPageConfigs(3).marginLeft = CSng(CDecimalRead(Line(3)))
                PrinterMod.PrintPageConfigs(4).marginLeft = CSng(CDecimalRead(Line(4)))
                PrinterMod.PrintPageConfigs(5).marginLeft = CSng(CDecimalRead(Line(5)))
            End If

            GetInputLine("marginRight", NumRead, InputLine, ErrLocation)
            If NumRead > 0 Then
                Line = InputLine.Split(CChar(","))
                PrinterMod.PrintPageConfigs(1).marginRight = CSng(CDecimalRead(Line(1)))
                PrinterMod.PrintPageConfigs(2).marginRight = CSng(CDecimalRead(Line(2)))
                PrinterMod.PrintPageConfigs(3).marginRight = CSng(CDecimalRead(Line(3)))
                PrinterMod.PrintPageConfigs(4).marginRight = CSng(CDecimalRead(Line(4)))
                PrinterMod.PrintPageConfigs(5).marginRight = CSng(CDecimalRead(Line(5)))
            End If

            GetInputLine("marginTop", NumRead, InputLine, ErrLocation)
            If NumRead > 0 Then
                Line = InputLine.Split(CChar(","))
                PrinterMod.PrintPageConfigs(1).marginTop = CSng(CDecimalRead(Line(1)))
                PrinterMod.PrintPageConfigs(2).marginTop = CSng(CDecimalRead(Line(2)))
                PrinterMod.PrintPageConfigs(3).marginTop = CSng(CDecimalRead(Line(3)))
                PrinterMod.PrintPageConfigs(4).marginTop = CSng(CDecimalRead(Line(4)))
                PrinterMod.PrintPageConfigs(5).marginTop = CSng(CDecimalRead(Line(5)))
            End If

            GetInputLine("Scaling", NumRead, InputLine, ErrLocation)
            If NumRead > 0 Then
                Line = InputLine.Split(CChar(","))
                PrinterMod.PrintPageConfigs(1).Scaling = CInt(Line(1))
                PrinterMod.PrintPageConfigs(2).Scaling = CInt(Line(2))
                PrinterMod.PrintPageConfigs(3).Scaling = CInt(Line(3))
                PrinterMod.PrintPageConfigs(4).Scaling = CInt(Line(4))
                PrinterMod.PrintPageConfigs(5).Scaling = CInt(Line(5))
            End If

            GetInputLine("StretchImage", NumRead, InputLine, ErrLocation)
            If NumRead > 0 Then
                Line = InputLine.Split(CChar(","))
                PrinterMod.PrintPageConfigs(1).StretchImage = CBool(Line(1))
                PrinterMod.PrintPageConfigs(2).StretchImage = CBool(Line(2))
                PrinterMod.PrintPageConfigs(3).StretchImage = CBool(Line(3))
                PrinterMod.PrintPageConfigs(4).StretchImage = CBool(Line(4))
                PrinterMod.PrintPageConfigs(5).StretchImage = CBool(Line(5))
            End If

            GetInputLine("PaperKind", NumRead, InputLine, ErrLocation)
            If NumRead > 0 Then
                Line = InputLine.Split(CChar(","))
                ' PaperKind is stored as its integer value, so 9 reads back as PaperKind.A4.
                PrinterMod.PrintPageConfigs(1).PaperKind = CType(CInt(Line(1)), System.Drawing.Printing.PaperKind)
                PrinterMod.PrintPageConfigs(2).PaperKind = CType(CInt(Line(2)), System.Drawing.Printing.PaperKind)
                PrinterMod.PrintPageConfigs(3).PaperKind = CType(CInt(Line(3)), System.Drawing.Printing.PaperKind)
                PrinterMod.PrintPageConfigs(4).PaperKind = CType(CInt(Line(4)), System.Drawing.Printing.PaperKind)
                PrinterMod.PrintPageConfigs(5).PaperKind = CType(CInt(Line(5)), System.Drawing.Printing.PaperKind)
            End If
            ' Reached only when no exception escaped the outer Try, so an empty ErrLocation tells
            ' the caller nothing failed outside the BoxMiddleText block.
            ErrLocation = ""

        Catch ex As Exception
            ' The caller gets only this section name, not the key or value that failed.
            ErrLocation = "Print Page Configuration"
        End Try

    End Sub

    ''' <summary>
    ''' Rewrites the INI file with a fresh [PrintPageConfig] section while carrying over the lines
    ''' of the other sections. Lines are streamed into a temporary file, which is then copied over
    ''' INI_FileName and deleted, and a backup of the INI file is taken last.
    ''' </summary>
    Public Sub Write_INI_PrintPageConfig()

        Dim TempFileNum As Integer
        Dim NewFileNum As Integer
        Dim NewFileName As String
        Dim ErrMessage As String
        Dim FirstLine As String

        Try
            NewFileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)

            TempFileNum = FreeFile()
            FileOpen(TempFileNum, NewFileName, OpenMode.Output)

            NewFileNum = FreeFile()
            FileOpen(NewFileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            FirstLine = ""
            ' Copies the lines up to and including the [PrintPageConfig] header, each one trimmed.
            ' The header test runs on the trimmed text under Option Compare Text, so an indented
            ' header in lower case still matches.
            Do Until FirstLine = "[PrintPageConfig]" Or EOF(NewFileNum)
                FirstLine = LineInput(NewFileNum)
                FirstLine = FirstLine.Trim
                PrintLine(TempFileNum, FirstLine)
            Loop
            ' Reaching EOF without the header means the section did not exist, so the header is
            ' appended after a blank line.
            If FirstLine <> "[PrintPageConfig]" Then
                PrintLine(TempFileNum, " ")
                PrintLine(TempFileNum, "[PrintPageConfig]")
            End If

            ' The new section body is written at this point, directly after the header and before
            ' whatever section follows.
            Dialog.SavePrintPageConfig(TempFileNum)

            FirstLine = ""
            ' Skips the old section's lines without copying them, and stops at the next line that
            ' starts with [, which is the following section header. The IsNullOrEmpty check keeps
            ' Substring(0, 1) from throwing on blank lines.
            Do Until (Not String.IsNullOrEmpty(FirstLine) AndAlso FirstLine.Substring(0, 1) = "[") Or EOF(NewFileNum)
                FirstLine = LineInput(NewFileNum)
            Loop

            ' If the loop stopped on a header rather than at EOF, that header and every line after
            ' it are copied. When PrintPageConfig was the last section, nothing more is written.
            If Not String.IsNullOrEmpty(FirstLine) AndAlso FirstLine.Substring(0, 1) = "[" Then
                PrintLine(TempFileNum, FirstLine)
                FirstLine = ""
                Do Until EOF(NewFileNum)
                    FirstLine = LineInput(NewFileNum)
                    FirstLine = FirstLine.Trim
                    PrintLine(TempFileNum, FirstLine)
                Loop
            End If

            FileClose(TempFileNum)
            FileClose(NewFileNum)

            ' Both handles are closed first because FileCopy raises an error on a file that is
            ' open.
            FileCopy(NewFileName, INI_FileName)
            Kill(NewFileName)

            BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)

        Catch ex As Exception

            FileClose(NewFileNum)
            ' Error 53 is the Visual Basic file-not-found error, and in that case an empty INI
            ' file is created. The message below still tells the user the changes were not made.
            If Err.Number = 53 Then
                FileOpen(NewFileNum, INI_FileName, OpenMode.Output)
                FileClose(NewFileNum)
            End If

            ErrMessage = "Error updating initialization page configration. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
            ShowMessage(ErrMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

            ' Both handles are closed again and the temporary file is deleted if present, so no
            ' temporary copy is left behind after a failure.
            FileClose(TempFileNum)
            FileClose(NewFileNum)
            If FileExists(NewFileName) Then Kill(NewFileName)

        End Try

    End Sub

    Friend Sub AutoVaryControlsRead(ByVal AllRequired As Integer, ByVal ErrLocation As String)

    End Sub

    Friend Sub Read_INI_AutoVaryControls()
    End Sub

    ''' <summary>
    ''' Appends CRLF unless the file's text already ends with CRLF. A file holding a=1 gets a line
    ''' break added, while a=1 followed by CRLF is left as it is. The length test keeps Substring
    ''' from failing on files shorter than two characters, which always receive the CRLF.
    ''' </summary>
    Friend Sub InsureBlankLineAtEOF(ByRef FileName As String)

        Dim strText As String = My.Computer.FileSystem.ReadAllText(FileName)

        If strText.Length >= 2 AndAlso strText.Substring(strText.Length - 2) = vbCrLf Then Exit Sub

        My.Computer.FileSystem.WriteAllText(FileName, vbCrLf, True)

    End Sub

    Friend Sub SaveAllEvents(ByRef FileNum As Integer)
        ' When EXE_Mode is set, any runtime error is skipped and writing carries on with the next
        ' statement; otherwise errors reach the caller.
        If EXE_Mode Then On Error Resume Next

        ' With both lists empty, no [EVENT LISTS] section or count lines are written at all.
        If TransientEventSimpleList.Count + TransientEventMultiConditionList.Count = 0 Then Exit Sub
        Dim Index As Integer
        Dim Line As String
        Dim SimpleEvent As TransientEventSimple
        Dim MultiEvent As TransientEventMultiCondition

        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[EVENT LISTS]")
        PrintLine(FileNum, "NumberOfSimpleEvents =" & TransientEventSimpleList.Count.ToString)

        ' Entries are numbered from 1 in the order the list yields its values, not by EventID. The
        ' keys therefore read Simple Event 1, Simple Event 2 and so on, which are the names
        ' ReadAllEvents builds, with the BuildData text after the equals sign.
        Index = 0
        For Each SimpleEvent In TransientEventSimpleList.Values
            Index += 1
            Line = "Simple Event " & ToSTR(Index) & " =" & SimpleEvent.BuildData()
            PrintLine(FileNum, Line)
        Next

        ' The multi-condition count is written right before its numbered entries, which restart at
        ' 1 with their own key prefix.
        PrintLine(FileNum, "NumberOfMultiConditionEvents =" & TransientEventMultiConditionList.Count.ToString)
        Index = 0
        For Each MultiEvent In TransientEventMultiConditionList.Values
            Index += 1
            Line = "MultiCondition Event " & ToSTR(Index) & " =" & MultiEvent.BuildData()
            PrintLine(FileNum, Line)
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds both event lists from the loaded file, clearing them first so events exist
    ''' afterwards only if their keys are found. Each count key sets how many numbered entries to
    ''' look up. Each entry's text goes to the event's constructor, and the EventID it yields
    ''' becomes the list key.
    ''' </summary>
    Friend Sub ReadAllEvents(ByRef FileNum As Integer, ByRef ErrLocation As String)

        Dim InputValue As String
        Dim NumRead As Integer = 0
        Dim NumEvents As Integer
        Dim Index As Integer
        Dim KeyLine As String
        Dim SimpleEvent As TransientEventSimple
        Dim MultiEvent As TransientEventMultiCondition

        ErrLocation = ""

        TransientEventSimpleList.Clear()
        TransientEventMultiConditionList.Clear()

        GetInputLine("NumberOfSimpleEvents", NumRead, InputValue, ErrLocation)
        ' NumEvents starts at 0, so without a NumberOfSimpleEvents key the loop below does not
        ' run.
        If NumRead > 0 Then NumEvents = CInteger(InputValue, False)

        For Index = 1 To NumEvents
            KeyLine = "Simple Event " & ToSTR(Index)
            GetInputLine(KeyLine, NumRead, InputValue, ErrLocation)
            ' A missing numbered entry is skipped without error. For example, a count of 3 with
            ' only entries 1 and 3 present loads two events.
            If NumRead > 0 Then
                SimpleEvent = New TransientEventSimple(InputValue)
                TransientEventSimpleList.Add(SimpleEvent.EventID, SimpleEvent)
            End If
        Next

        GetInputLine("NumberOfMultiConditionEvents", NumRead, InputValue, ErrLocation)
        If NumRead > 0 Then NumEvents = CInteger(InputValue, False)

        For Index = 1 To NumEvents
            KeyLine = "MultiCondition Event " & ToSTR(Index)
            GetInputLine(KeyLine, NumRead, InputValue, ErrLocation)
            ' Multi-condition entries follow the same rule, and each one is keyed by the EventID
            ' that its constructor parses from the text.
            If NumRead > 0 Then
                MultiEvent = New TransientEventMultiCondition(InputValue)
                TransientEventMultiConditionList.Add(MultiEvent.EventID, MultiEvent)
            End If
        Next

    End Sub
End Module
