' Saves grid and list output to text files, writes optimization settings as one comma-separated
' line, checks an input file's header before it is read, and handles the open dialog, license wait
' text and save limits for demo and viewer modes. The routines take file numbers the caller has
' already opened with the VB file functions and write through Print, PrintLine and TAB, so output
' positions are character columns. FileOK reads the first line already loaded into
' AFTFiles(FileNum) and reports, through its ByRef arguments, which app and version wrote the
' file. Shared state such as DemoType, ViewerVersion and ProjectPathName decides whether opening
' or saving may go ahead.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.DataAccess
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Wizard
Imports System.IO
Imports System.Runtime.InteropServices

Partial Module Dialog

    ''' <summary>
    ''' Writes the grid as fixed-width text. Header cells are split into up to three lines, and
    ''' columns are printed in blocks of at most five. Each block repeats column 0 so every printed
    ''' row keeps its label.
    ''' </summary>
    Private Sub SaveOutputGrid(ByVal FileNum As Integer, ByVal Grid1 As C1FlexGridClassic)

        Dim I, S, k, J, T, Hdrlines, r As Integer
        Dim KK As String
        Dim Cellinfo(,) As String
        Dim ColWidth() As Integer
        Dim MaxLength() As Integer

        With Grid1
            ReDim MaxLength(.Cols - 1)
            ReDim ColWidth(.Cols - 1)
            ReDim Cellinfo(.Cols - 1, 3)

            Hdrlines = PrinterMod.GetGridNumberHeaderLines(Grid1)

            ' r is never assigned, so the header text comes from row 0. Cellinfo(J, 1..3) holds
            ' the header's first, second and remaining lines.
            For J = 0 To .Cols - 1
                S = .TextMatrix(r, J).IndexOf(vbCrLf)

                KK = .TextMatrix(r, J)

                ' Columns with zero width get blank header lines, so they take no header text.
                If S = -1 And .ColumnCollection.Item(J).Width > 0 Then
                    Cellinfo(J, 1) = KK.Trim
                    Cellinfo(J, 2) = ""
                    Cellinfo(J, 3) = ""
                ElseIf .ColumnCollection.Item(J).Width > 0 Then
                    Cellinfo(J, 1) = (KK.Substring(0, S)).Trim
                    KK = CommonStrings.RightX(KK, S + 2).Trim

                    S = KK.IndexOf(vbCrLf)
                    If S = -1 Then
                        Cellinfo(J, 2) = KK.Trim
                        Cellinfo(J, 3) = ""
                    Else
                        Cellinfo(J, 2) = (KK.Substring(0, S)).Trim
                        KK = CommonStrings.RightX(KK, S + 2).Trim
                        Cellinfo(J, 3) = KK.Trim
                    End If
                Else
                    Cellinfo(J, 1) = ""
                    Cellinfo(J, 2) = ""
                    Cellinfo(J, 3) = ""
                End If
            Next J

            .Row = 0

            'Print the column headers
            ColWidth(0) = 5
            ' T is the last column of the block just printed. For example, Cols = 12 gives the
            ' blocks 1-5, 6-10 and 11-11, and then T = 11 ends the loop. With only one column the
            ' loop never runs and nothing is written.
            T = 0
            Do Until T = .Cols - 1

                If T + 5 <= .Cols - 1 Then
                    S = T + 1
                    T = T + 5
                Else
                    S = T + 1
                    T = .Cols - 1
                End If

                ' Column 0's width plus one is stored just before the block's first column, so
                ' that column's right edge is measured from the end of the label column.
                MaxLength(S - 1) = CInt(FindMaxColumnCharacters(Grid1, 0)) + 1

                For k = 1 To Hdrlines
                    Print(FileNum, Cellinfo(0, k))
                    For J = S To T
                        ColWidth(J) = CInt(FindMaxColumnCharacters(Grid1, J)) + 2
                        ' MaxLength(J) is the running right edge of column J, found by adding its
                        ' width (widest text plus two) to the edge before it. For example, edges
                        ' of 8 and then a width of 6 give 14.
                        MaxLength(J) = MaxLength(J - 1) + ColWidth(J)
                        Print(FileNum, "", TAB(MaxLength(J) - Cellinfo(J, k).Length), Cellinfo(J, k))
                    Next J
                    PrintLine(FileNum, " ")
                Next k
                PrintLine(FileNum, " ")

                'Print each row of the grid
                For I = 1 To .Rows - 1
                    ' Data rows start at 1 because row 0 is the header. They use the column edges
                    ' set in the header pass of this block.
                    Print(FileNum, TAB(MaxLength(0) - .TextMatrix(I, 0).Length), .TextMatrix(I, 0))
                    For J = S To T
                        Print(FileNum, TAB(MaxLength(J) - .TextMatrix(I, J).Length), .TextMatrix(I, J))
                    Next J
                    PrintLine(FileNum, " ")
                Next I
                PrintLine(FileNum, "")
            Loop

        End With
    End Sub

    ''' <summary>
    ''' Writes each item's Name on its own line, in list order.
    ''' </summary>
    Friend Sub SaveOutputList(ByVal FileNum As Integer, ByVal List1 As AFTListBox)

        '   Save output listbox

        Dim I As Long

        With List1
            For I = 0 To .AFTList.Count - 1
                PrintLine(FileNum, .AFTList.Item(I).Name)
            Next I
            Print(FileNum, "")
        End With
    End Sub

    ''' <summary>
    ''' Writes each item on its own line. Only String items are written; any other type reaches
    ''' Stop.
    ''' </summary>
    Friend Sub SaveOutputList(ByVal FileNum As Integer, ByVal List1 As System.Windows.Forms.ListBox)

        '   Save output listbox

        Dim I As Long

        With List1
            For I = 0 To .Items.Count - 1
                If TypeOf List1.Items(I) Is String = True Then
                    PrintLine(FileNum, .Items(I).ToString)
                Else
                    Stop
                End If
            Next I
            Print(FileNum, "")
        End With
    End Sub

    ''' <summary>
    ''' Checks the header of an input file and decides whether it may be read. The outputs report
    ''' the source app, whether it differs from the running app, and the file version. Any rejection
    ''' sets ErrorFlag to -1 and returns False. Only the rejections from the header check onward
    ''' close FileNum.
    ''' </summary>
    Private Function FileOK(ByVal FileNum As Integer, ByRef FileFromOtherApp As Boolean, ByRef OrigFileAppNum As GlobalMod.appNumbers, ByRef OriginalFileVersion As Single, ByRef ErrorFlag As Integer) As Boolean
        'Returns False if the file cannot be read.
        Dim ShortFileAppName As String
        Dim MsgBoxResponse As System.Windows.Forms.DialogResult
        Dim headerFirstLine As String
        Dim RetMessage As String
        Dim RetVal As Single

        ' Reaching the end without a rejection leaves this True.
        FileOK = True
        FileFromOtherApp = False
        OrigFileAppNum = GlobalMod.appNumbers.appNumberCurrent
        OriginalFileVersion = 0

        ' This demo option blocks opening any input file, before the file itself is looked at.
        If DemoType = 1 Then
            Cursor.Current = Cursors.Default
            RetMessage = "Cannot open input files with Demo Option 1." & vbCrLf & vbCrLf
            RetMessage = RetMessage & "Choose 'Change Demo Option' from the Help menu to select a different demo option."
            Call ShowMessage(RetMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ErrorFlag = -1
            Return False
        End If

        ShortFileAppName = "Opening File"

        If FileExists(ProjectPathName) = False Then
            Cursor.Current = Cursors.Default
            RetMessage = "The following file does not exist:" & vbCrLf & vbCrLf
            RetMessage = RetMessage & ProjectPathName
            Call ShowMessage(RetMessage, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ErrorFlag = -1
            Return False
        End If

        ShortFileAppName = "Checking " & AppName & " Version"
        ' The first line is trimmed and upper-cased, so the prefix checks below ignore case and
        ' leading spaces.
        headerFirstLine = CommonStrings.ToUpperAFT(AFTFiles(FileNum).Lines(0).Trim)
        If headerFirstLine.IndexOf("SUPERFILE") >= 0 Then
            Cursor.Current = Cursors.Default
            RetMessage = "Input file is a Superfile."
            Call ShowMessage(RetMessage, MessageBoxButtons.OK, MessageBoxIcon.Information)
            FileClose(FileNum)
            ErrorFlag = -1
            Return False
        Else
            ' The header prefixes are matched ordinally in upper case, and each prefix selects the
            ' app the file came from. The brand is the one SaveBuildFile writes in front of the app
            ' name (GetAppVersionString(5)), and the version is read just after the prefix.
            Dim HeaderBrand As String = CommonStrings.ToUpperAFT(VERSION.GetAppVersionString(5)).Trim
            ' The brand is what is left after cutting AppName's length off the end. A value of
            ' "BRAND TOOL" with a 4-character AppName leaves "BRAND".
            HeaderBrand = HeaderBrand.Substring(0, HeaderBrand.Length - AppName.Length).Trim
            If headerFirstLine.StartsWith(HeaderBrand & " FATHOM VERSION", StringComparison.Ordinal) Then
                headerFirstLine = headerFirstLine.Substring((HeaderBrand & " FATHOM VERSION").Length)
                OrigFileAppNum = GlobalMod.appNumbers.appNumberFathom
            ElseIf headerFirstLine.StartsWith(HeaderBrand & " MERCURY VERSION", StringComparison.Ordinal) Then
                headerFirstLine = headerFirstLine.Substring((HeaderBrand & " MERCURY VERSION").Length)
                OrigFileAppNum = GlobalMod.appNumbers.appNumberMercury
            ElseIf headerFirstLine.StartsWith(HeaderBrand & " ARROW VERSION", StringComparison.Ordinal) Then
                headerFirstLine = headerFirstLine.Substring((HeaderBrand & " ARROW VERSION").Length)
                OrigFileAppNum = GlobalMod.appNumbers.appNumberArrow
            ElseIf headerFirstLine.StartsWith(HeaderBrand & " TITAN VERSION", StringComparison.Ordinal) Then
                headerFirstLine = headerFirstLine.Substring((HeaderBrand & " TITAN VERSION").Length)
                OrigFileAppNum = GlobalMod.appNumbers.appNumberTitan
            ElseIf headerFirstLine.StartsWith(HeaderBrand & " IMPULSE VERSION", StringComparison.Ordinal) Then
                headerFirstLine = headerFirstLine.Substring((HeaderBrand & " IMPULSE VERSION").Length)
                OrigFileAppNum = GlobalMod.appNumbers.appNumberImpulse
            ElseIf headerFirstLine.StartsWith(HeaderBrand & " XSTREAM VERSION", StringComparison.Ordinal) Then
                headerFirstLine = headerFirstLine.Substring((HeaderBrand & " XSTREAM VERSION").Length)
                OrigFileAppNum = GlobalMod.appNumbers.appNumberXStream
            ElseIf headerFirstLine.StartsWith("PSIM VERSION", StringComparison.Ordinal) Then
                headerFirstLine = headerFirstLine.Substring("PSIM VERSION".Length)
                OrigFileAppNum = GlobalMod.appNumbers.appNumberPSIM
            Else
                Cursor.Current = Cursors.Default
                RetMessage = "Input file is not an " & AFTAppName & " input file."
                Call ShowMessage(RetMessage, MessageBoxButtons.OK, MessageBoxIcon.Information)
                FileClose(FileNum)
                ErrorFlag = -1
                Return False
            End If
        End If

        ' Val reads the leading number of the text left after the prefix. " 9.1 BUILD" gives 9.1,
        ' and text with no leading number gives 0.
        RetVal = Val(headerFirstLine)
        OriginalFileVersion = RetVal

        If OrigFileAppNum <> GetAppNumber() Then
            FileFromOtherApp = True
        End If

        ' The three version checks apply only to files from the running app. Files from another
        ' app pass whatever their version.
        If RetVal < 1 And FileFromOtherApp = False Then
            FileClose(FileNum)
            Cursor.Current = Cursors.Default
            RetMessage = "Cannot open Arrow Version " & CommonStrings.ToSTR(RetVal) & " input file."
            Call ShowMessage(RetMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ErrorFlag = -1
            Return False
        ElseIf RetVal = 1 And FileFromOtherApp = False Then
            FileClose(FileNum)
            Cursor.Current = Cursors.Default
            RetMessage = "Arrow Version 1 input files must be converted before they can be used."
            RetMessage = RetMessage & vbCrLf & vbCrLf
            RetMessage = RetMessage & "Please run the RENVEVIA File Conversion application located in the same folder as " & AFTAppName & ". Click Help for additional infomation."
            Call ShowMessage(RetMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, , 560)
            ErrorFlag = -1
            Return False
        ElseIf RetVal > GetAppVersion() And FileFromOtherApp = False Then
            Cursor.Current = Cursors.Default
            RetMessage = "Input file is from a later version of " & AFTAppName & " than " & Format(GetAppVersion(), "#.0") & ", which you are currently running."
            RetMessage = RetMessage & " Thus the file format may not be consistent with " & AFTAppName & " " & Format(GetAppVersion(), "#.0") & ". Do you want to try to open the file anyway?"
            MsgBoxResponse = ShowMessage(RetMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, , , MessageBoxDefaultButton.Button2)
            If MsgBoxResponse = DialogResult.No Then
                FileClose(FileNum)
                ErrorFlag = -1
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Writes a single comma-separated line: five header values, then NumDOTCtrlData DOT values,
    ''' then NumGACtrlData GA values. For example, 2 DOT and 3 GA entries give 10 fields. The arrays
    ''' are read from index 1.
    ''' </summary>
    Friend Sub SaveOptimizationPref(ByVal FileNum As Integer)
        Dim OptLine As String
        Dim I As Integer


        ' In EXE mode a failing statement is skipped and writing goes on, so a partial line may
        ' still be written.
        If EXE_Mode Then On Error Resume Next

        OptLine = CDecimalWrite(ToSTR(OptimizationData.OptimizeLevel)) & ","
        OptLine = OptLine & CDecimalWrite(ToSTR(OptimizationData.GeneralStrategy)) & ","
        OptLine = OptLine & CDecimalWrite(ToSTR(OptimizationData.Method)) & ","
        OptLine = OptLine & CDecimalWrite(ToSTR(OptimizationData.NumDOTCtrlData)) & ","
        OptLine = OptLine & CDecimalWrite(ToSTR(OptimizationData.NumGACtrlData)) & ","

        For I = 1 To OptimizationData.NumDOTCtrlData
            OptLine = OptLine & CDecimalWrite(ToSTR(OptimizationData.DOTCtrlData(I).ParamVal)) & ","
        Next I

        For I = 1 To OptimizationData.NumGACtrlData - 1
            OptLine = OptLine & CDecimalWrite(ToSTR(OptimizationData.GACtrlData(I).ParamVal)) & ","
        Next I

        ' The last GA value is written apart from the others so the line has no trailing comma.
        ' This relies on NumGACtrlData being the index of that value.
        OptLine = OptLine & CDecimalWrite(ToSTR(OptimizationData.GACtrlData(OptimizationData.NumGACtrlData).ParamVal))

        PrintLine(FileNum, OptLine)

    End Sub

    ''' <summary>
    ''' Copies the GSC, XTS, APS, ANS and SSL flags into GlobalMod and always returns True.
    ''' </summary>
    Private Function SetupNeededModules(ByVal GSCNeeded As Boolean, ByVal XTSNeeded As Boolean, ByVal SSLNeeded As Boolean, ByVal APSNeeded As Boolean, ByVal ANSNeeded As Boolean, ByVal PFANeeded As Boolean) As Boolean

        SetupNeededModules = True

        GlobalMod.GSCEnabled = GSCNeeded
        GlobalMod.XTSEnabled = XTSNeeded
        GlobalMod.APSEnabled = APSNeeded
        GlobalMod.ANSEnabled = ANSNeeded
        GlobalMod.SSLEnabled = SSLNeeded

    End Function

    Friend Sub WriteXMLModelFile()

    End Sub

    ''' <summary>
    ''' Shows the open dialog filtered to .aro files. FullPath and FileName are set only when the
    ''' user picks a file.
    ''' </summary>
    Friend Function BrowseToFile(ByRef DlgTitle As String, ByRef FullPath As String, ByRef FileName As String) As System.Windows.Forms.DialogResult

        'This procedure displays the Open dialog so the user can
        'select a file to open.
        Dim RetMessage As String

        BrowseToFile = DisplayOpenFileDialog(DlgTitle, "RENVEVIA Arrow (*.aro)|*.aro|All (*.*)|*.*", ".aro", "*.aro", Nothing, Nothing)

        If BrowseToFile = DialogResult.OK Then
            'store the filename
            FullPath = FORMMDI.CMDialogOpen.FileName
            FileName = FORMMDI.CMDialogOpen.SafeFileName
            Exit Function
        ElseIf Err.Number <> 0 And BrowseToFile <> DialogResult.Cancel Then
            RetMessage = "The following error occurred while opening the file:" & vbCrLf & vbCrLf
            RetMessage = RetMessage & "".PadLeft(6) & CMDialogErrorCheck(Err.Number)
            Call ShowMessage(RetMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        ' Any result other than OK is reported to the caller as Cancel.
        BrowseToFile = DialogResult.Cancel

    End Function

    ''' <summary>
    ''' Returns the wait text shown while a license is looked up. Any value without its own case
    ''' gets the general application-and-module text.
    ''' </summary>
    Friend Function GetCopyProtectionText(ByVal LocalModule As ModuleEnum) As String

        Select Case LocalModule
            Case ModuleEnum.ModuleGSC
                GetCopyProtectionText = "Looking for GSC module license. This may take a minute or two. Please wait."
            Case ModuleEnum.ModuleSSL
                GetCopyProtectionText = "Looking for SSL module license. This may take a minute or two. Please wait."
            Case ModuleEnum.ModulePFA
                GetCopyProtectionText = "Looking for PFA module license. This may take a minute or two. Please wait."
            Case ModuleEnum.ModuleXTS
                GetCopyProtectionText = "Looking for XTS module license. This may take a minute or two. Please wait."
            Case ModuleEnum.ModuleAPS
                GetCopyProtectionText = "Looking for APS module license. This may take a minute or two. Please wait."
            Case ModuleEnum.ModuleANS
                GetCopyProtectionText = "Looking for ANS module license. This may take a minute or two. Please wait."
            Case Else
                GetCopyProtectionText = "Looking for application and module licenses. This may take a minute or two. Please wait."
        End Select

    End Function


    ''' <summary>
    ''' Returns False and tells the user why when saving is not allowed. The checks run in order
    ''' (demo option 1, demo option 3, then viewer), and only the first match is reported.
    ''' </summary>
    Private Function CheckDemoFileSave() As Boolean
        Dim RetMessage As String
        If DemoType = 1 Then
            Cursor.Current = Cursors.Default
            RetMessage = "Cannot save input files with Demo Option 1."
            Call ShowMessage(RetMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        ElseIf DemoType = 3 Then
            Cursor.Current = Cursors.Default
            RetMessage = "Cannot save over the Sample input files with Demo Option 3."
            Call ShowMessage(RetMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        ElseIf ViewerVersion = True Then
            Cursor.Current = Cursors.Default
            RetMessage = "Cannot save input files with the Viewer."
            Call ShowMessage(RetMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        Return True
    End Function

End Module
