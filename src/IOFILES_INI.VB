Option Compare Text
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraEditors
Imports System.Math
Imports System.IO
Imports REFERENCEMOD
Imports SECTIONMOD
Imports FileScan
Partial Module IOFILES
#Region "Read INI File"
    Friend Sub Read_INI_Layout()
        Dim Msg As String
        Dim LineNumber As Integer
        Dim EntryNumber As Integer
        Dim Delim_Type As Integer
        Dim CmdLine As String
        Dim CmdData As String
        Dim i As Integer
        Dim State As Integer
        Dim ReadState As Integer
        Dim intValue As Integer, sngValue As Single
        Dim form As System.Windows.Forms.Form
        Dim Ref_First_Line As Integer
        Dim INI_File As Integer

        Delim_Type = 0
        Ref_First_Line = 0
        CmdData = ""
        State = 0

        LayoutRead = False
        INI_File = FreeFile()
        FileOpen(INI_File, INI_FileName, OpenMode.Input, Share:=OpenShare.Shared)
        Call LoadHeadingData(INI_File, "[Layout]", LineNumber, False, False)
        If LineNumber = 0 Then
            FileClose(INI_File)
            Exit Sub
        End If
        For i = 0 To 5
            Select Case i
                Case Is = 0 : CmdLine = "MDI LAYOUT"
                Case Is = 1 : CmdLine = "WS LAYOUT"
                Case Is = 5 : CmdLine = "VR LAYOUT"
                Case Is = 2 : CmdLine = "MD LAYOUT"
                Case Is = 3 : CmdLine = "OP LAYOUT"
                Case Is = 4 : CmdLine = "GR LAYOUT"
            End Select
            Call GetInputLine(CmdLine, Ref_First_Line, Msg, CmdData)
            If Ref_First_Line = 0 And State Then Exit Sub
            If Ref_First_Line > 0 Then
                If i = 0 Then
                    EntryNumber = 1
                    With FORMMDI
                        Call READMOD.GetIntegerData(Msg, EntryNumber, Delim_Type, intValue, ReadState)
                        If ReadState = 0 Then .WindowState = CType(intValue, FormWindowState)
                        If .WindowState = FormWindowState.Normal Then
                            Call READMOD.GetSingleData(Msg, EntryNumber, Delim_Type, sngValue, ReadState)
                            If ReadState = 0 Then .Left = CType(sngValue, Integer)
                            Call READMOD.GetSingleData(Msg, EntryNumber, Delim_Type, sngValue, ReadState)
                            If ReadState = 0 Then .Top = CType(sngValue, Integer)
                            Call READMOD.GetSingleData(Msg, EntryNumber, Delim_Type, sngValue, ReadState)
                            If ReadState = 0 Then .Width = CType(sngValue, Integer)
                            Call READMOD.GetSingleData(Msg, EntryNumber, Delim_Type, sngValue, ReadState)
                            If ReadState = 0 Then .Height = CType(sngValue, Integer)
                        End If
                    End With
                Else
                    LayoutRead = True
                    GetPrimaryForm(i, form)
                    EntryNumber = 1
                    With form
                        Call READMOD.GetIntegerData(Msg, EntryNumber, Delim_Type, intValue, ReadState)
                        If ReadState = 0 Then .WindowState = CType(intValue, FormWindowState)
                        If .WindowState = FormWindowState.Normal Then
                            Call READMOD.GetSingleData(Msg, EntryNumber, Delim_Type, sngValue, ReadState)
                            If ReadState = 0 Then form.Left = CType(ConvertTwipsToPixelsX(sngValue), Integer)
                            Call READMOD.GetSingleData(Msg, EntryNumber, Delim_Type, sngValue, ReadState)
                            If ReadState = 0 Then form.Top = CType(ConvertTwipsToPixelsY(sngValue), Integer)
                            Call READMOD.GetSingleData(Msg, EntryNumber, Delim_Type, sngValue, ReadState)
                            If ReadState = 0 Then form.Width = CType(ConvertTwipsToPixelsX(sngValue), Integer)
                            Call READMOD.GetSingleData(Msg, EntryNumber, Delim_Type, sngValue, ReadState)
                            If ReadState = 0 Then form.Height = CType(ConvertTwipsToPixelsY(sngValue), Integer)
                        End If
                    End With
                End If
            End If
        Next i
        form = Nothing
        Dim closeFileArray(0) As Integer
        closeFileArray(0) = INI_File
        FileClose(closeFileArray)
    End Sub
    Friend Sub Read_INI_VisualStyle()
        Dim Msg As String
        Dim ErrMsg As String
        Dim LineNumber As Integer
        Dim INI_File As Integer
        Try
            Msg = "Opening " & INI_FileName
            INI_File = FreeFile()
            FileOpen(INI_File, INI_FileName, OpenMode.Input, Share:=OpenShare.Shared)
            Call LoadHeadingData(INI_File, "[Tab Style Preferences]", LineNumber, False, False)
        Catch ex As Exception

        End Try
        Try
            If LineNumber > 0 Then
                Dim State As Integer = 0
                FORMMenus.ReadMDIStyle(State, Msg)
                If Not String.IsNullOrEmpty(Msg) And State Then GoTo Not_Found
                FORMMenus.SetStyles()
                Dim closeFileArray1(0) As Integer
                closeFileArray1(0) = INI_File
                FileClose(closeFileArray1)
                Exit Sub
            End If
Not_Found:
            If Not EOF(INI_File) Then
                ErrMsg = "Error reading " & INI_FileName & " Visual Preferences. "
                ErrMsg = ErrMsg & AppName & " default preferences were used."
                If Not String.IsNullOrEmpty(Msg) Then ErrMsg = ErrMsg & vbNewLine & Msg
                Call COMMON.ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                Dim closeFileArray3(0) As Integer
                closeFileArray3(0) = INI_File
                FileClose(closeFileArray3)
            End If
            FORMMenus.SetMDIStyleDefaults()
            Dim closeFileArray2(0) As Integer
            closeFileArray2(0) = INI_File
            FileClose(closeFileArray2)
            Call Write_INI_VisualStyle()
        Catch ex As Exception

        End Try
    End Sub
    Friend Sub Read_INI_Primary()
        Dim Msg As String
        Dim LineNumber As Integer
        Dim Delim_Type As Integer
        Dim CmdLine As String
        Dim CmdData As String
        Dim form As System.Windows.Forms.Form
        Dim i As Integer
        Dim State As Integer
        Dim Ref_First_Line As Integer
        Dim r_close_row_number As Integer
        Dim INI_File As Integer

        Delim_Type = 0
        Ref_First_Line = 0
        CmdData = ""
        State = 0
        r_close_row_number = 0

        INI_File = FreeFile()
        FileOpen(INI_File, INI_FileName, OpenMode.Input, Share:=OpenShare.Shared)
        Call LoadHeadingData(INI_File, "[Primary]", LineNumber, False, False)
        If LineNumber = 0 Then
            Dim closeFileArray0(0) As Integer
            closeFileArray0(0) = INI_File
            FileClose(closeFileArray0)
            Exit Sub
        End If
        Dim forminstance As MDI_Form = FORMMDI
        CmdLine = "ShowJctTooltips"
        Call READMOD.GetInputLine(CmdLine, Ref_First_Line, Msg, CmdData)
        If Ref_First_Line = 0 And State Then GoTo Not_Found
        If Ref_First_Line > 0 Then
            forminstance.ShowTooltipsOnJunctions = CBoolean(Msg)
            Call SetJunctionTooltips()
        End If
        CmdLine = "ShowToolbarTooltips"
        Call READMOD.GetInputLine(CmdLine, Ref_First_Line, Msg, CmdData)
        If Ref_First_Line = 0 And State Then GoTo Not_Found
        If Ref_First_Line > 0 Then
            forminstance.ShowTooltipsOnToolbars = CBoolean(Msg)
            Call SetToolbarTooltips()
        End If
        CmdLine = "ShowToolboxTooltips"
        Call READMOD.GetInputLine(CmdLine, Ref_First_Line, Msg, CmdData)
        If Ref_First_Line = 0 And State Then GoTo Not_Found
        If Ref_First_Line > 0 Then
            forminstance.ShowTooltipsOnToolbox = CBoolean(Msg)
            Call SetToolboxTooltips()
        End If
        CmdLine = "ToolbarsTextStyle"
        Call READMOD.GetInputLine(CmdLine, Ref_First_Line, Msg, CmdData)
        If Ref_First_Line = 0 And State Then GoTo Not_Found
        If Ref_First_Line > 0 Then
            forminstance.ToolbarsTextStyle = CInteger(Msg, False)
            Call SetToolbarTextType()
        End If
        CmdLine = "DockableMainMenu"
        Call READMOD.GetInputLine(CmdLine, Ref_First_Line, Msg, CmdData)
        If Ref_First_Line = 0 And State Then GoTo Not_Found
        If Ref_First_Line > 0 Then
            forminstance.DockableMainMenu = CBoolean(Msg)
        End If
        forminstance = Nothing

        For i = 1 To 5
            Select Case i
                Case Is = 1 : CmdLine = "WS PRINT"
                Case Is = 5 : CmdLine = "VR PRINT"
                Case Is = 2 : CmdLine = "MD PRINT"
                Case Is = 3 : CmdLine = "OP PRINT"
                Case Is = 4 : CmdLine = "GR PRINT"
            End Select
            Call GetInputLine(CmdLine, Ref_First_Line, Msg, CmdData)
            If Ref_First_Line = 0 And State Then GoTo Not_Found
        Next i

        form = Nothing
        CmdLine = "PrimarySave"
        Call READMOD.GetInputLine(CmdLine, Ref_First_Line, Msg, CmdData)
        If Ref_First_Line = 0 And State Then GoTo Not_Found
        If Ref_First_Line > 0 Then
            If ToUpperAFT(Msg) = "TRUE" Then
                FORMMenus.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT.Checked = True
            Else
                FORMMenus.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT.Checked = False
            End If

        End If

        Dim closeFileArray(0) As Integer
        closeFileArray(0) = INI_File
        FileClose(closeFileArray)
Not_Found:
    End Sub
#End Region
#Region "Write INI File"
    Friend Sub Write_INI_Layout()
        Dim FILEACC_Temp As String, Msg As String
        Dim NO As Integer
        Dim i As Integer
        Dim INI_File As Integer, INI_File_Temp As Integer
        FILEACC_Temp = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
        INI_File_Temp = FreeFile()
        FileOpen(INI_File_Temp, FILEACC_Temp, OpenMode.Output)
        INI_File = FreeFile()
        FileOpen(INI_File, INI_FileName, OpenMode.Input, Share:=OpenShare.Shared)
        Msg = ""
        While (Msg <> "[Layout]") And (Not EOF(INI_File))
            Msg = LineInput(INI_File)
            Msg = Trim(Msg)
            PrintLine(INI_File_Temp, Msg)
        End While
        If Msg <> "[Layout]" Then PrintLine(INI_File_Temp, "[Layout]")

        Dim opts = FORMMDI
        PrintLine(INI_File_Temp, "MDI LAYOUT=" & ToSTR(opts.WindowState) & "," & ToSTR(opts.Left) & "," & ToSTR(opts.Top) & "," & ToSTR(opts.Width) & "," & ToSTR(opts.Height))
        opts = Nothing
        Dim form As System.Windows.Forms.Form
        For i = 1 To 5
            Select Case i
                Case Is = 1 : Print(INI_File_Temp, "WS LAYOUT=")
                Case Is = 5 : Print(INI_File_Temp, "VR LAYOUT=")
                Case Is = 2 : Print(INI_File_Temp, "MD LAYOUT=")
                Case Is = 3 : Print(INI_File_Temp, "OP LAYOUT=")
                Case Is = 4 : Print(INI_File_Temp, "GR LAYOUT=")
            End Select
            GetPrimaryForm(i, form)
            With form
                PrintLine(INI_File_Temp, ToSTR(.WindowState) & "," & ToSTR(ConvertPixelsToTwipsX(.Left)) & "," & ToSTR(ConvertPixelsToTwipsY(.Top)) & "," & ToSTR(ConvertPixelsToTwipsX(.Width)) & "," & ToSTR(ConvertPixelsToTwipsY(.Height)))
            End With
            form = Nothing
        Next i
        form = Nothing
        PrintLine(INI_File_Temp, " ")
        Msg = ""
        Do Until (Not String.IsNullOrEmpty(Msg) AndAlso Msg.Substring(0, 1) = "[") Or EOF(INI_File)
            Msg = LineInput(INI_File)
        Loop
        If Not String.IsNullOrEmpty(Msg) AndAlso Msg.Substring(0, 1) = "[" Then
            PrintLine(INI_File_Temp, Msg)
            Msg = ""
            While EOF(INI_File) = False
                Msg = LineInput(INI_File)
                Msg = Trim(Msg)
                PrintLine(INI_File_Temp, Msg)
            End While
        End If
        FileClose({INI_File_Temp})
        FileClose({INI_File})
        FileCopy(FILEACC_Temp, INI_FileName)
        Kill(FILEACC_Temp)
        Call BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
        Exit Sub
Write_INI_Layout_Err:
        FileClose({INI_File})
        If Err.Number = 53 Then
            FileOpen(INI_File, INI_FileName, OpenMode.Output)
            FileClose({INI_File})
            Resume
        End If
        FileClose({INI_File_Temp})
        FileClose({INI_File})
        NO = Err.Number
        If FileExists(FILEACC_Temp) Then Kill(FILEACC_Temp)
    End Sub
    Friend Sub Write_INI_Primary()
        Dim FILEACC_Temp As String, Msg As String
        Dim NO As Integer
        Dim i As Integer
        Dim INI_File As Integer, INI_File_Temp As Integer
        FILEACC_Temp = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
        INI_File_Temp = FreeFile()
        FileOpen(INI_File_Temp, FILEACC_Temp, OpenMode.Output)
        INI_File = FreeFile()
        FileOpen(INI_File, INI_FileName, OpenMode.Input, Share:=OpenShare.Shared)
        Msg = ""
        While (Msg <> "[Primary]") And (Not EOF(INI_File))
            Msg = LineInput(INI_File)
            Msg = Trim(Msg)
            PrintLine(INI_File_Temp, Msg)
        End While
        If Msg <> "[Primary]" Then PrintLine(INI_File_Temp, "[Primary]")

        Dim forminstance As MDI_Form = FORMMDI
        PrintLine(INI_File_Temp, "ShowJctTooltips= " & ToSTR(forminstance.ShowTooltipsOnJunctions))
        PrintLine(INI_File_Temp, "ShowToolbarTooltips= " & ToSTR(forminstance.ShowTooltipsOnToolbars))
        PrintLine(INI_File_Temp, "ShowToolboxTooltips= " & ToSTR(forminstance.ShowTooltipsOnToolbox))
        PrintLine(INI_File_Temp, "ToolbarsTextStyle= " & ToSTR(forminstance.ToolbarsTextStyle))
        PrintLine(INI_File_Temp, "DockableMainMenu= " & ToSTR(forminstance.DockableMainMenu))

        forminstance = Nothing
        For i = 1 To 5
            Select Case i
                Case Is = 1 : Print(INI_File_Temp, "WS PRINT=")
                Case Is = 5 : Print(INI_File_Temp, "VR PRINT=")
                Case Is = 2 : Print(INI_File_Temp, "MD PRINT=")
                Case Is = 3 : Print(INI_File_Temp, "OP PRINT=")
                Case Is = 4 : Print(INI_File_Temp, "GR PRINT=")
            End Select
        Next i
        Dim form As System.Windows.Forms.Form = Nothing
        If FORMMenus.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT.Checked Then
            PrintLine(INI_File_Temp, "PrimarySave=True")
        Else
            PrintLine(INI_File_Temp, "PrimarySave=False")
        End If
        PrintLine(INI_File_Temp, " ")

        Msg = ""
        Do Until (Not String.IsNullOrEmpty(Msg) AndAlso Msg.Substring(0, 1) = "[") Or EOF(INI_File)
            Msg = LineInput(INI_File)
        Loop
        If Not String.IsNullOrEmpty(Msg) AndAlso Msg.Substring(0, 1) = "[" Then
            PrintLine(INI_File_Temp, Msg)
            Msg = ""
            While EOF(INI_File) = False
                Msg = LineInput(INI_File)
                Msg = Trim(Msg)
                PrintLine(INI_File_Temp, Msg)
            End While
        End If
        FileClose({INI_File_Temp})
        FileClose({INI_File})
        Call ChangeVisibleToolbars()

        FileCopy(FILEACC_Temp, INI_FileName)
        Kill(FILEACC_Temp)
        Call BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
        Exit Sub
Write_INI_Primary_Err:
        FileClose({INI_File})
        If Err.Number = 53 Then
            FileOpen(INI_File, INI_FileName, OpenMode.Output)
            FileClose({INI_File})
            Resume
        End If
        FileClose({INI_File_Temp})
        FileClose({INI_File})
        NO = Err.Number
        If FileExists(FILEACC_Temp) Then Kill(FILEACC_Temp)
    End Sub
#End Region
    Friend Sub Delete_INI_Section(ByRef SectionName As String)
        Dim accessfile As String
        Dim INI_File As Integer, INI_File_Temp As Integer

        SectionName = SectionName.Trim
        If SectionName.Substring(0, 1) <> "[" Then SectionName = "[" & SectionName & "]"
        Dim msg As String
        accessfile = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
        INI_File_Temp = FreeFile()
        FileOpen(INI_File_Temp, accessfile, OpenMode.Output)
        INI_File = FreeFile()
        FileOpen(INI_File, INI_FileName, OpenMode.Input, Share:=OpenShare.Shared)
        msg = ""
        While (msg <> SectionName) And Not EOF(INI_File)
            msg = LineInput(INI_File)
            msg = Trim(msg)
            If msg <> SectionName Then PrintLine(INI_File_Temp, msg)
        End While
        msg = ""
        Do Until (Not String.IsNullOrEmpty(msg) AndAlso msg.Substring(0, 1) = "[") Or EOF(INI_File)
            msg = LineInput(INI_File)
        Loop
        If Not String.IsNullOrEmpty(msg) AndAlso msg.Substring(0, 1) = "[" Then
            PrintLine(INI_File_Temp, msg)
            msg = ""
            While EOF(INI_File) = False
                msg = LineInput(INI_File)
                msg = Trim(msg)
                PrintLine(INI_File_Temp, msg)
            End While
        End If
        FileClose({INI_File_Temp})
        FileClose({INI_File})
        FileCopy(accessfile, INI_FileName)
        Kill(accessfile)
        Exit Sub
Delete_INI_Section_Err:
        FileClose({INI_File})
        If Err.Number = 53 Then
            FileOpen(INI_File, INI_FileName, OpenMode.Output)
            FileClose({INI_File})
            Resume
        End If
        FileClose({INI_File_Temp})
        FileClose({INI_File})
        If FileExists(accessfile) Then Kill(accessfile)
    End Sub
End Module
