' Reads change rows from the 'RENVEVIA Transfer' sheet of a user-chosen Excel workbook, applies
' each row as a parameter change to one pipe or junction, and shows the results in an InfoForm
' log. ReadExcelObjChanges works in three passes. First it parses every row into an
' ExcelChangeLine list and builds a list of the scenario paths involved, sorted by generation.
' Then it regroups the rows in that scenario order and loads each scenario before calling
' ChangeObjectParams for its rows. Last, it reloads the scenario that was current at the start and
' re-checks pipes whose size or shape changed. Under Option Compare Text, string = comparisons
' ignore case, while String.Contains, Replace and Dictionary lookups do not.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports Northwoods.Go
Imports Northwoods.Go.Layout
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports AppFeatures
''' <summary>
''' The module that holds all the code for handling the component data in the nodes and arcs
''' </summary>
Partial Friend Module COMPDATA

#Region "Excel Object Changes"


    ''' <summary>
    ''' Each sheet row uses these columns: 2 is an include flag, 3 is the object type (a number, or
    ''' text such as "Pipe" or a junction type's short text), 4 is the object number with an
    ''' optional J or P prefix, 5 is the parameter, 6 is the change code, 7 is the new value and 8
    ''' is an optional scenario path. J is incremented before the first read, so row 1 is treated as
    ''' a header and never parsed.
    ''' </summary>
    Friend Sub ReadExcelObjChanges()
        ' One entry per processed row in sheet order, including rows that failed parsing, so every
        ' row can be reported by its row number later.
        Dim ExcelChanges As New List(Of ExcelChangeLine)
        Dim LineIsValid As Boolean
        Dim EndOfData As Boolean
        '------------------------------------------------------------------
        Dim CDTitle As String
        Dim FilterLine As String
        Dim InitPathAndFile As String
        Dim FileExtForCD As String
        Dim InputFileName As String
        Dim DialogResult As Windows.Forms.DialogResult
        '
        Dim ErrorFlag As ChangeObjErrorEnum
        Dim ErrorString As String
        Dim I, J As Integer
        Dim ObjIndex As Integer
        Dim ThisChangeData As ExcelChangeLine

        Dim ID As Integer

        Dim IntParam As Integer
        Dim DblParam As Single
        Dim StrParam As String
        Dim ObjType As objtypesEnum
        Dim JctType As JunctionTypeEnum
        Dim PipeParam As ChangeParamsEnum
        Dim ChangeCode As ChangeCodeEnum
        Dim ChangeCodeSpreadsheetCol As Integer
        Dim ParamValueType As Integer
        Dim ScenIndex As Integer

        Dim ErrCount As Integer
        Dim PipeErrCount As Integer
        Dim ChangeCount As Integer
        Dim ErrStrings() As String
        Dim ChangeStrings() As String
        ' Holds indices of pipes whose nominal size, type, ID or cross-section changed
        ' successfully. It is created only when the first such change is counted, so it stays
        ' Nothing while ChangedPipeCount is 0.
        Dim PipesWithIDOrMSTChange As CDynArray
        Dim ChangedPipeCount As Integer
        Dim Info As InfoForm
        Dim RetVal As Integer
        Dim InputStr As String
        Dim OldScenIndex As Integer

        Dim ValueAsString As String

        ' Maps column 3 type text to a code: "Pipe" to 0 and each junction type valid for this
        ' application to its junction type number.
        Dim JctTypeShortTextToEnumDic As Dictionary(Of String, Integer)
        Dim ErrVal As Boolean
        Dim UsesTextForType As Boolean

        ' The scenario loaded when the import starts. The apply pass may switch to other
        ' scenarios, and the code loads this one again before the log is shown.
        Dim BaseCurrentScenario As Integer
        '
        Dim MSExcel As Microsoft.Office.Interop.Excel.Application
        Dim MSExcelWrkBk As Microsoft.Office.Interop.Excel.Workbook
        Dim MSExcelSht As Microsoft.Office.Interop.Excel.Worksheet
        Dim CellText As String

        Dim ScenGen As Integer
        Dim ScenGenList As List(Of Integer)
        Dim ScenPathList As List(Of String)
        Dim ScenPath2 As String
        Dim ScenGenWhereToInsert As Integer
        Dim NewChangeList As List(Of ExcelChangeLine)

        ' Used only in the text of the scenario-path error message.
        Const ObjTypeCol As Integer = 3

        ' Clears any earlier error so the check after the dialog sees only what the dialog raised.
        Err.Clear()
        InitPathAndFile = "Excel Object Changes"
        FilterLine = "MS Excel (*.xlsx)|*.xlsx|MS Excel (*.xls)|*.xls|All (*.*)|*.*"
        FileExtForCD = ".xlsx"

        CDTitle = "*.xlsx"
        '
        ScenPathList = New List(Of String)
        ScenGenList = New List(Of Integer)

        ' On Cancel nothing has been opened yet, so the sub simply returns.
        DialogResult = COMMON.DisplayOpenFileDialog(InitPathAndFile, FilterLine, FileExtForCD, CDTitle, Nothing, Nothing)
        If DialogResult = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        ' An error raised while the dialog was shown leaves Err.Number set; CMDialogErrorCheck
        ' turns that number into text, shown indented by six spaces.
        If Err.Number <> 0 Then
            Dim sb As System.Text.StringBuilder
            sb = New System.Text.StringBuilder
            sb.AppendLine("The following error occurred while opening the file:")
            sb.AppendLine()
            sb.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))
            ShowMessage(sb, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        ' The chosen path is read from the MDI form's open-file dialog control after the dialog
        ' closes.
        InputFileName = FORMMDI.CMDialogOpen.FileName
        ' Every Err.Number check below depends on this. In EXE_Mode, as everywhere else in the
        ' program, a failed cell read or conversion does not raise; it leaves Err.Number set, and
        ' the column check that follows turns it into chngerrExcelDataInvalid and clears it.
        ' Outside EXE_Mode errors propagate instead.
        If EXE_Mode Then
            On Error Resume Next
        End If
        '***************************************************************************************

        Cursor.Current = Cursors.WaitCursor
        FORMMDI.displayStatus("Opening the Excel File.")
        ' Starts a separate Excel instance through COM interop. Both the missing-sheet exit below
        ' and the end of the apply pass close the workbook and call Quit, then release the
        ' references.
        MSExcel = New Microsoft.Office.Interop.Excel.Application
        FORMMDI.displayStatus("Opening the Excel File...")
        ' The third argument to Workbooks.Open is ReadOnly, so the workbook is opened read-only;
        ' Close(False) later discards any changes without prompting.
        MSExcelWrkBk = MSExcel.Workbooks.Open(InputFileName, , True)
        FORMMDI.displayStatus("Opening the Excel File (finding RENVEVIA Transfer sheet).")
        ' The sheet is looked up by name. When it is missing, the status bar is reset to the
        ' scenario name and Excel is shut down before returning.
        MSExcelSht = MSExcelWrkBk.Worksheets.Item("RENVEVIA Transfer")
        If MSExcelSht Is Nothing Then
            FORMMDI.displayStatus(GetTrimmedScenarioName(ScenarioMgr.CurrentPathName, "Scenario: "))
            Cursor.Current = Cursors.Default
            InputStr = "The file you selected does not contain a sheet named 'RENVEVIA Transfer'. Please select another file."
            ShowMessage(InputStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            MSExcelWrkBk.Close(False)
            MSExcel.Quit()
            MSExcelSht = Nothing
            MSExcelWrkBk = Nothing
            MSExcel = Nothing

            Exit Sub
        End If
        ' J is the sheet row being read. It is incremented at the top of the loop, so the first
        ' row examined is row 2.
        J = 1
        ChangeCount = 0
        ErrCount = 0
        ChangedPipeCount = 0
        EndOfData = False

        ' OldScenIndex tracks which scenario is loaded during the apply pass. It starts equal to
        ' the base scenario, so no reload happens until a row targets a different one.
        BaseCurrentScenario = ScenarioMgr.CurrentNumber
        OldScenIndex = BaseCurrentScenario
        JctTypeShortTextToEnumDic = New Dictionary(Of String, Integer)
        JctTypeShortTextToEnumDic.Add("Pipe", 0)
        ' Only junction type numbers 1 to 29 that IsJctTypeValidForApp accepts are added, keyed by
        ' JunctionTypeText. Dictionary.Add throws if two accepted types share the same text.
        For I = 1 To 29
            If IsJctTypeValidForApp(I) Then
                JctTypeShortTextToEnumDic.Add(JunctionTypeText(I), I)
            End If
        Next I

        ' Each pass reads one row. The values reset here keep a row from carrying over the
        ' previous row's parameter values or scenario path.
        Do
            J = J + 1
            ErrVal = True
            IntParam = 0
            DblParam = 0.0F
            StrParam = ""
            ScenPath2 = ""

            '------------------------------------------------------------------
            'Get the change code which is in column 2.
            ChangeCodeSpreadsheetCol = 2
            ' Column 2 decides whether the row is used. Blank skips it, and "N" or "NO" in any
            ' case skips it. Any other text, for example "Y", "x" or "1", means the row is
            ' processed.
            CellText = GetCellTextFromWorksheet(MSExcelSht, J, ChangeCodeSpreadsheetCol)
            If String.IsNullOrWhiteSpace(CellText) Then
                LineIsValid = False
                'check for a blank line after the data.
                ChangeCodeSpreadsheetCol = 3
                ' A blank column 2 with a blank column 3 marks the end of the data. A blank column
                ' 2 with text in column 3 only skips that row, and reading goes on.
                CellText = GetCellTextFromWorksheet(MSExcelSht, J, ChangeCodeSpreadsheetCol)
                If CellText.Trim.Length = 0 Then
                    ' End of data is set only here or for a flagged row with a blank type, so no
                    ' rows after the first fully blank row are ever read.
                    EndOfData = True
                    ObjType = objtypesEnum.objtypeBoth
                End If
            Else

                ' ToUpperAFT upper-cases the flag, so "n", "No" and "NO" all exclude the row.
                If ToUpperAFT(CellText) = "N" Or ToUpperAFT(CellText) = "NO" Then
                    LineIsValid = False
                Else

                    LineIsValid = True
                End If
            End If
            FORMMDI.displayStatus("Reading Row #" & ToSTR(J))
            '------------------------------------------------------------------
            If LineIsValid Then
                'Get the object type which is in the column 3.
                'And get the object name Number.
                ErrorFlag = ChangeObjErrorEnum.chngerrNone
                ChangeCodeSpreadsheetCol = 3
                CellText = GetCellTextFromWorksheet(MSExcelSht, J, ChangeCodeSpreadsheetCol)
                CellText = CellText.Trim
                If Err.Number > 0 Then
                    ErrorFlag = ChangeObjErrorEnum.chngerrExcelDataInvalid
                    ErrorString = "Object Type in row = " & J.ToString & ", col = " &
                        ChangeCodeSpreadsheetCol.ToString & " is invalid"
                    Err.Clear()
                    ObjType = objtypesEnum.objtypeBoth
                ElseIf CellText.Trim.Length = 0 Then
                    ' A row flagged in column 2 but with a blank column 3 also ends the scan. Its
                    ' ObjType of objtypeBoth falls to the Case Else branch below, so the row is
                    ' still recorded, with an object-type error.
                    EndOfData = True
                    ObjType = objtypesEnum.objtypeBoth
                ElseIf IsNumeric(CellText) Then
                    ' A numeric type cell is converted straight into objtypesEnum through Option
                    ' Strict Off. Values other than pipe or junction are rejected by the Case Else
                    ' branch below.
                    ObjType = CellText

                Else
                    ' Text types switch parameter and change-code parsing to the name lookups
                    ' GetExcelParamForPipe, GetExcelParamForJctType and GetExcelChangeCodeFromText
                    ' instead of CInt.
                    UsesTextForType = True
                    ' "Pipe" is compared under Option Compare Text, so "PIPE" or "pipe" also
                    ' match. Junction type text must match JunctionTypeText exactly, because the
                    ' dictionary uses the default case-sensitive comparer.
                    If CellText = "Pipe" Then
                        ObjType = objtypesEnum.objtypePipe
                        JctType = 0
                    ElseIf JctTypeShortTextToEnumDic.ContainsKey(CellText) Then
                        ObjType = objtypesEnum.objtypeJct
                        JctType = JctTypeShortTextToEnumDic(CellText)
                    Else
                        ' Unknown type text sets chngerrJctTypeInvalid, with the offending text
                        ' kept in ErrorString for the log.
                        ErrorFlag = ChangeObjErrorEnum.chngerrJctTypeInvalid
                        ErrorString = "Object Type in row = " & J.ToString & ", col = " &
                        ChangeCodeSpreadsheetCol.ToString & " is invalid: " & CellText
                    End If
                End If

                ' Junction and pipe rows read columns 4 to 8 in the same order. They differ in the
                ' ID prefix stripped, the parameter-name lookup, and which parameters take integer
                ' or string values.
                Select Case ObjType
                    Case objtypesEnum.objtypeJct
                        'Get the number.
                        ChangeCodeSpreadsheetCol = 4
                        ' Column 4 holds a bare number or one prefixed with J. Contains and
                        ' Replace are case-sensitive, so both letter cases are stripped. For
                        ' example, "J12" or "j12" gives ID 12, while "JX1" becomes "X1", fails
                        ' IsNumeric and is reported as an invalid ID.
                        CellText = GetCellTextFromWorksheet(MSExcelSht, J, ChangeCodeSpreadsheetCol)
                        If CellText.Contains("J") Then
                            CellText = CellText.Replace("J", "")
                        End If
                        If CellText.Contains("j") Then
                            CellText = CellText.Replace("j", "")
                        End If
                        ' Emptying non-numeric text sends it into the same invalid-ID report as an
                        ' empty cell instead of passing it to CInt.
                        If IsNumeric(CellText) = False Then
                            CellText = ""
                        End If
                        If Err.Number > 0 Or CellText.Length = 0 Then
                            ErrorFlag = ChangeObjErrorEnum.chngerrExcelDataInvalid
                            ErrorString = "Object ID in row = " & J.ToString & ", col = " &
                                ChangeCodeSpreadsheetCol.ToString & " is invalid"
                            Err.Clear()
                        Else
                            ID = CInt(CellText)
                        End If
                        If ErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                            ChangeCodeSpreadsheetCol = 5
                            CellText = GetCellTextFromWorksheet(MSExcelSht, J, ChangeCodeSpreadsheetCol)
                            If Err.Number > 0 Or CellText.Length = 0 Then
                                ErrorFlag = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                ErrorString = "Parameter ID in row = " & J.ToString & ", col = " &
                                    ChangeCodeSpreadsheetCol.ToString & " is invalid"
                                Err.Clear()
                            Else
                                If UsesTextForType Then
                                    ' In text mode, GetExcelParamForJctType resolves the parameter
                                    ' name for this junction type and may set ErrorFlag itself. A
                                    ' result of Nothing (zero) keeps the raw cell text as the
                                    ' error detail.
                                    PipeParam = GetExcelParamForJctType(JctType, CellText, ErrorFlag)
                                    If PipeParam = Nothing Then
                                        ErrorString = CellText
                                    End If
                                Else
                                    ' In numeric mode, column 5 holds the ChangeParamsEnum value
                                    ' directly.
                                    PipeParam = CInt(CellText)
                                End If
                            End If
                        End If
                        ' ParamValueType chooses how column 7 is read: 2 for integer-valued
                        ' parameters, 3 for the name, and 1 (single) for all others. It must be
                        ' set before the change code is read, because the text lookup below uses
                        ' it.
                        Select Case PipeParam
                            Case ChangeParamsEnum.prmPipeSpecialCond, ChangeParamsEnum.prmPipeOptLevel, ChangeParamsEnum.prmJctSprayNumHoles,
                                ChangeParamsEnum.prmJctTankLiqSurfType, ChangeParamsEnum.prmJctWeirType, ChangeParamsEnum.prmJctPumpPDNumHeads
                                ParamValueType = 2
                            Case ChangeParamsEnum.prmPipeName
                                ParamValueType = 3
                            Case Else
                                ParamValueType = 1
                        End Select
                        If ErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                            ChangeCodeSpreadsheetCol = 6
                            CellText = GetCellTextFromWorksheet(MSExcelSht, J, ChangeCodeSpreadsheetCol)
                            If Err.Number > 0 Or CellText.Length = 0 Then
                                ErrorFlag = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                ErrorString = "Change Code in row = " & J.ToString & ", col = " &
                                    ChangeCodeSpreadsheetCol.ToString & " is invalid"
                                Err.Clear()
                            Else
                                If UsesTextForType Then
                                    ' The change-code text is resolved together with the value
                                    ' type just chosen, and this call may set ErrorFlag.
                                    ChangeCode = GetExcelChangeCodeFromText(ParamValueType, CellText, ErrorFlag)
                                    If PipeParam = Nothing Then
                                        ErrorString = CellText
                                    End If
                                Else
                                    ' In numeric mode, column 6 holds the ChangeCodeEnum value
                                    ' directly.
                                    ChangeCode = CInt(CellText)
                                End If
                            End If
                        End If
                        If ErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                            ' Column 7 is parsed into exactly one of IntParam, StrParam or
                            ' DblParam; the other two keep the zero or empty values set at the top
                            ' of the loop. ValueAsString keeps the raw cell text for the change
                            ' log.
                            Select Case ParamValueType
                                Case 2
                                    'This is an int param.
                                    ChangeCodeSpreadsheetCol = 7
                                    CellText = GetCellTextFromWorksheet(MSExcelSht, J, ChangeCodeSpreadsheetCol)
                                    If Err.Number > 0 Or CellText.Length = 0 Then
                                        ErrorFlag = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                        ErrorString = "Change Value in row = " & J.ToString & ", col = " &
                                                    ChangeCodeSpreadsheetCol.ToString & " is invalid"
                                        Err.Clear()
                                    Else
                                        IntParam = CInt(CellText)
                                    End If
                                    ValueAsString = CellText
                                Case 3
                                    'This is a string param.
                                    ChangeCodeSpreadsheetCol = 7
                                    CellText = GetCellTextFromWorksheet(MSExcelSht, J, ChangeCodeSpreadsheetCol)
                                    If Err.Number > 0 Or CellText.Length = 0 Then
                                        ErrorFlag = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                        ErrorString = "Change Value in row = " & J.ToString & ", col = " &
                                                    ChangeCodeSpreadsheetCol.ToString & " is invalid"
                                        Err.Clear()
                                    Else
                                        StrParam = CellText
                                    End If
                                    ValueAsString = CellText
                                Case Else
                                    'This is a single param.
                                    ChangeCodeSpreadsheetCol = 7
                                    CellText = GetCellTextFromWorksheet(MSExcelSht, J, ChangeCodeSpreadsheetCol)
                                    If Err.Number > 0 Or CellText.Length = 0 Then
                                        ErrorFlag = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                        ErrorString = "Change Value in row = " & J.ToString & ", col = " &
                                        ChangeCodeSpreadsheetCol.ToString & " is invalid"
                                        Err.Clear()
                                    Else
                                        DblParam = CSingle(CellText, False, False)
                                    End If
                                    ValueAsString = CellText
                            End Select
                        End If

                        If ErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                            ChangeCodeSpreadsheetCol = 8
                            CellText = GetCellTextFromWorksheet(MSExcelSht, J, ChangeCodeSpreadsheetCol)
                            ' Unlike the other columns, a blank column 8 is not an error; it
                            ' stands for the scenario current at the start of the import.
                            If Err.Number > 0 Then
                                ErrorFlag = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                ErrorString = "Scenario path in row = " & J.ToString & ", col = " &
                                                ObjTypeCol.ToString & " is invalid"
                                Err.Clear()
                            ElseIf CellText.Trim.Length = 0 Then
                                'This refers to the current scenario, so no scenario is entered.
                                ScenPath2 = ScenarioMgr.CurrentPathName
                            Else
                                ' A non-blank path is trimmed here and resolved below, either as a
                                ' full scenario path or as a simple scenario name.
                                ScenPath2 = CellText.Trim

                            End If
                        End If

                    Case objtypesEnum.objtypePipe
                        'Get the number.
                        ChangeCodeSpreadsheetCol = 4
                        ' Same handling as the junction ID, with a P prefix in either case. For
                        ' example, "P7" or "p7" gives pipe number 7.
                        CellText = GetCellTextFromWorksheet(MSExcelSht, J, ChangeCodeSpreadsheetCol)
                        If CellText.Contains("P") Then
                            CellText = CellText.Replace("P", "")
                        End If
                        If CellText.Contains("p") Then
                            CellText = CellText.Replace("p", "")
                        End If
                        If IsNumeric(CellText) = False Then
                            CellText = ""
                        End If

                        If Err.Number > 0 Or CellText.Length = 0 Then
                            ErrorFlag = ChangeObjErrorEnum.chngerrExcelDataInvalid
                            ErrorString = "Object ID in row = " & J.ToString & ", col = " &
                                    ChangeCodeSpreadsheetCol.ToString & " is invalid"
                            Err.Clear()
                        Else
                            ID = CInt(CellText)
                        End If
                        If ErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                            ChangeCodeSpreadsheetCol = 5
                            CellText = GetCellTextFromWorksheet(MSExcelSht, J, ChangeCodeSpreadsheetCol)
                            If Err.Number > 0 Or CellText.Length = 0 Then
                                ErrorFlag = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                ErrorString = "Parameter ID in row = " & J.ToString & ", col = " &
                                        ChangeCodeSpreadsheetCol.ToString & " is invalid"
                                Err.Clear()
                            Else
                                If UsesTextForType Then
                                    PipeParam = GetExcelParamForPipe(CellText, ErrorFlag)
                                    If PipeParam = Nothing Then
                                        ErrorString = CellText
                                    End If
                                Else
                                    PipeParam = CInt(CellText)
                                End If
                            End If
                        End If
                        Select Case PipeParam
                            ' For pipes, nominal size increments take integer values, while
                            ' setting the nominal size or type takes string values, as does the
                            ' name.
                            Case ChangeParamsEnum.prmPipeSpecialCond, ChangeParamsEnum.prmPipeOptLevel, ChangeParamsEnum.prmPipeNominalSizeInc
                                ParamValueType = 2
                            Case ChangeParamsEnum.prmPipeName, ChangeParamsEnum.prmPipeNominalSizeSet, ChangeParamsEnum.prmPipeNominalTypeSet
                                ParamValueType = 3
                            Case Else
                                ParamValueType = 1
                        End Select
                        If ErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                            ChangeCodeSpreadsheetCol = 6
                            CellText = GetCellTextFromWorksheet(MSExcelSht, J, ChangeCodeSpreadsheetCol)
                            If Err.Number > 0 Or CellText.Length = 0 Then
                                ErrorFlag = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                ErrorString = "Change Code in row = " & J.ToString & ", col = " &
                                        ChangeCodeSpreadsheetCol.ToString & " is invalid"
                                Err.Clear()
                            Else
                                If UsesTextForType Then
                                    ChangeCode = GetExcelChangeCodeFromText(ParamValueType, CellText, ErrorFlag)
                                    If PipeParam = Nothing Then
                                        ErrorString = CellText
                                    End If
                                Else
                                    ChangeCode = CInt(CellText)
                                End If
                            End If
                        End If
                        ' Column 7 for a pipe is parsed into one typed value and kept as raw text,
                        ' the same way as for a junction.
                        Select Case ParamValueType
                            Case 2
                                'This is an int param.
                                ChangeCodeSpreadsheetCol = 7
                                CellText = GetCellTextFromWorksheet(MSExcelSht, J, ChangeCodeSpreadsheetCol)
                                If Err.Number > 0 Or CellText.Length = 0 Then
                                    ErrorFlag = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                    ErrorString = "Change Value in row = " & J.ToString & ", col = " &
                                                    ChangeCodeSpreadsheetCol.ToString & " is invalid"
                                    Err.Clear()
                                Else
                                    IntParam = CInt(CellText)
                                End If
                                ValueAsString = CellText
                            Case 3
                                'This is a string param.
                                ChangeCodeSpreadsheetCol = 7
                                CellText = GetCellTextFromWorksheet(MSExcelSht, J, ChangeCodeSpreadsheetCol)
                                If Err.Number > 0 Or CellText.Length = 0 Then
                                    ErrorFlag = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                    ErrorString = "Change Value in row = " & J.ToString & ", col = " &
                                                    ChangeCodeSpreadsheetCol.ToString & " is invalid"
                                    Err.Clear()
                                Else
                                    StrParam = CellText
                                End If
                                ValueAsString = CellText
                            Case Else
                                'This is a single param.
                                ChangeCodeSpreadsheetCol = 7
                                CellText = GetCellTextFromWorksheet(MSExcelSht, J, ChangeCodeSpreadsheetCol)
                                If Err.Number > 0 Or CellText.Length = 0 Then
                                    ErrorFlag = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                    ErrorString = "Change Value in row = " & J.ToString & ", col = " &
                                                    ChangeCodeSpreadsheetCol.ToString & " is invalid"
                                    Err.Clear()
                                Else
                                    DblParam = CSingle(CellText, False, False)
                                End If
                                ValueAsString = CellText

                        End Select
                        ' Column 8 for a pipe follows the same rule: blank means the current
                        ' scenario path.
                        If ErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                            ChangeCodeSpreadsheetCol = 8
                            CellText = GetCellTextFromWorksheet(MSExcelSht, J, ChangeCodeSpreadsheetCol)
                            If Err.Number > 0 Then
                                ErrorFlag = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                ErrorString = "Scenario path in row = " & J.ToString & ", col = " &
                                                ObjTypeCol.ToString & " is invalid"
                                Err.Clear()
                            ElseIf CellText.Trim.Length = 0 Then
                                'This refers to the current scenario, so no scenario is entered.
                                ScenPath2 = ScenarioMgr.CurrentPathName
                            Else
                                ScenPath2 = CellText.Trim

                            End If
                        End If
                    Case Else
                        ' Reached for any type other than pipe or junction, including the
                        ' objtypeBoth used for an end-of-data row. An earlier error is kept;
                        ' otherwise chngerrObjTypeInvalid is set. ErrVal False stops the change
                        ' fields from being stored.
                        If ErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                            ErrorFlag = ChangeObjErrorEnum.chngerrObjTypeInvalid
                            ErrorString = "Object type is invalid, ObjType = " & ToSTR(ObjType)
                            ErrVal = False
                        End If
                End Select

                ' The path is first tried as a full path. A result of 0 falls back to
                ' GetScenarioIndexFromSimpleName, where 0 means no match and -1 means several
                ' scenarios share that name. A simple-name match replaces ScenPath2 with the full
                ' path, so later grouping compares full paths.
                If ScenPath2.Length > 0 Then
                    'Get the scenario index.
                    ScenIndex = ScenarioMgr.GetScenarioIndex(ScenPath2)
                    If ScenIndex = 0 Then
                        'Check the simple name.
                        ScenIndex = ScenarioMgr.GetScenarioIndexFromSimpleName(ScenPath2)
                        If ScenIndex = 0 Then
                            ErrorFlag = ChangeObjErrorEnum.chngerrScenarioNotFound
                            ErrorString = ScenPath2
                        ElseIf ScenIndex = -1 Then
                            ErrorFlag = ChangeObjErrorEnum.chngerrScenarioNotUnique
                            ErrorString = ScenPath2
                        Else
                            ScenPath2 = ScenarioMgr.Scenario(ScenIndex).FullPath
                        End If
                    End If
                End If

                ' Error fields and the row number are written for every row; the change fields are
                ' written only when the row parsed cleanly.
                ThisChangeData.ErrorFlag = ErrorFlag
                ThisChangeData.ExcelErrorString = ErrorString
                ThisChangeData.RowNum = J
                If ErrVal And ErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                    ThisChangeData.ObjType = ObjType
                    ThisChangeData.ObjID = ID
                    ThisChangeData.PrameterID = PipeParam
                    ThisChangeData.ChangeCode = ChangeCode

                    ThisChangeData.NewSingleParam = DblParam
                    ThisChangeData.NewIntParam = IntParam
                    ThisChangeData.NewStringParam = StrParam
                    ThisChangeData.ScenarioPath = ScenPath2
                    ThisChangeData.ScenarioIndex = ScenIndex
                    ThisChangeData.ChangeValueAsString = ValueAsString
                End If


                ' Rows with errors are kept too, so the apply pass can log them with their row
                ' numbers.
                ExcelChanges.Add(ThisChangeData)
                ' Each distinct path is kept once and inserted before the first entry with a
                ' higher generation, so paths of equal generation stay in first-seen order. For
                ' example, with generations [1, 3], a new path of generation 2 goes in at index 1,
                ' giving [1, 2, 3]; another generation 3 path is appended at the end.
                If ScenPathList.Count = 0 Then
                    ScenPathList.Add(ScenPath2)
                    ScenGen = ScenarioMgr.GetScnearioGeneration(ScenPath2)
                    ScenGenList.Add(ScenGen)
                ElseIf ScenPathList.Contains(ScenPath2) = False Then
                    'Need to add the scenpath in order of gerneration.
                    ScenGen = ScenarioMgr.GetScnearioGeneration(ScenPath2)
                    ScenGenWhereToInsert = -1
                    For I = 0 To ScenPathList.Count - 1
                        If ScenGen < ScenGenList(I) Then
                            ScenGenWhereToInsert = I
                            Exit For
                        End If
                    Next
                    If ScenGenWhereToInsert < 0 Then
                        ScenPathList.Add(ScenPath2)
                        ScenGenList.Add(ScenGen)
                    Else
                        ScenPathList.Insert(ScenGenWhereToInsert, ScenPath2)
                        ScenGenList.Insert(ScenGenWhereToInsert, ScenGen)
                    End If
                End If
            End If

        Loop Until EndOfData

        'Make sure the changes go in the correct scenario order.

        NewChangeList = New List(Of ExcelChangeLine)

        'Order is the correct scenario order.
        For Each ScenPath2 In ScenPathList
            ' For each path in generation order, every row whose ScenarioIndex matches is appended
            ' in sheet order. Each scenario's changes are therefore applied together, lower
            ' generations first.
            ScenIndex = ScenarioMgr.GetScenarioIndex(ScenPath2)
            For Each ThisChangeData In ExcelChanges
                If ThisChangeData.ScenarioIndex = ScenIndex Then
                    NewChangeList.Add(ThisChangeData)
                End If
            Next

        Next

        'now update the line and look for changes.

        For Each ThisChangeData In NewChangeList
            ' Each stored row is unpacked into the same locals the parse pass used.
            ErrorFlag = ThisChangeData.ErrorFlag
            ErrorString = ThisChangeData.ExcelErrorString
            ObjType = ThisChangeData.ObjType
            ID = ThisChangeData.ObjID
            PipeParam = ThisChangeData.PrameterID
            ChangeCode = ThisChangeData.ChangeCode

            DblParam = ThisChangeData.NewSingleParam
            IntParam = ThisChangeData.NewIntParam
            StrParam = ThisChangeData.NewStringParam
            ScenPath2 = ThisChangeData.ScenarioPath
            ScenIndex = ThisChangeData.ScenarioIndex
            ValueAsString = ThisChangeData.ChangeValueAsString

            If ErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                ' Because rows are grouped by scenario, a switch happens only at a group boundary.
                ' The loaded scenario is updated first, then the next one is loaded in its place
                ' and made current.
                If ScenIndex <> OldScenIndex Then
                    'If I already have changes in the last scneario, update it.
                    'This just updates the ok flag.
                    ScenarioMgr.UpdateCurrentScenario(True)
                    OldScenIndex = ScenIndex
                    'Clear the view.
                    FORMWorkspace.ClearLastView()
                    ScenPath2 = ScenarioMgr.Scenario(OldScenIndex).FullPath
                    'Update the current scenario path.
                    ScenarioMgr.CurrentPathName = ScenPath2
                    ScenarioMgr.LoadNewScenario(ScenPath2, False, False)
                End If
            End If

            If ErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                ' The result of ChangeObjectParams replaces ErrorFlag, so a row that parsed
                ' cleanly can still fail here. The not-saved flag is set whenever a change is
                ' attempted, even one that fails.
                ErrorFlag = ChangeObjectParams(ObjType, ID, PipeParam, ChangeCode, DblParam, IntParam, StrParam)
                ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
            End If

            If ErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                ChangeCount = ChangeCount + 1
                ReDim Preserve ChangeStrings(ChangeCount)
                Select Case ObjType
                    Case objtypesEnum.objtypeJct
                        ' ID is the object number. JctIndexFromTag and PipeIndexFromTag turn it
                        ' into the array index used for the log text and the later pipe check.
                        ObjIndex = JctIndexFromTag(ID)
                        ErrorString = "Junction " & JctObj(ObjIndex).NumberAndName(True, 1, False) & " " _
                            & GetChangeParamText(ObjType, PipeParam) & " " & GetChangeCodeText(ChangeCode, ValueAsString)
                    Case objtypesEnum.objtypePipe
                        ObjIndex = PipeIndexFromTag(ID)
                        ErrorString = "Pipe " & PipeObj(ObjIndex).NumberAndName(True, 1, False) & " " _
                            & GetChangeParamText(ObjType, PipeParam) & " " & GetChangeCodeText(ChangeCode, ValueAsString)
                    Case Else
                        ErrorString = "Object ID = " & ToSTR(ID)
                End Select
                ErrorString = "Row = " & ToSTR(ThisChangeData.RowNum) & ":  " & ErrorString
                ' The scenario path is appended when the sheet named more than one scenario path,
                ' or when this row's scenario is not the one current at the start.
                If ScenPathList.Count > 1 Or ThisChangeData.ScenarioIndex <> BaseCurrentScenario Then
                    ErrorString = ErrorString & " in " & ThisChangeData.ScenarioPath
                End If
                ChangeStrings(ChangeCount) = ErrorString
                ' Pipe changes to nominal size, nominal type, ID, duct height or width, flow area
                ' or wetted perimeter record the pipe's index for the consistency check done after
                ' the base scenario is reloaded.
                If ObjType = objtypesEnum.objtypePipe Then
                    Select Case PipeParam
                        Case ChangeParamsEnum.prmPipeNominalSizeSet, ChangeParamsEnum.prmPipeNominalSizeInc, ChangeParamsEnum.prmPipeNominalTypeSet,
                            ChangeParamsEnum.prmPipeID, ChangeParamsEnum.prmPipeDuctHeight, ChangeParamsEnum.prmPipeDuctWidth, ChangeParamsEnum.prmPipeFlowArea,
                            ChangeParamsEnum.prmPipeWetPerim
                            ChangedPipeCount = ChangedPipeCount + 1
                            If ChangedPipeCount = 1 Then
                                PipesWithIDOrMSTChange = New CDynArray
                            End If
                            PipesWithIDOrMSTChange.AddElement(ObjIndex)
                        Case Else
                    End Select
                End If
            Else
                ' A failed row is logged as "Row = N:  " plus GetChangeCodeErrorText. The detail
                ' added depends on the error kind: the object number, the parameter text or ID,
                ' the change code, or the ExcelErrorString stored while parsing.
                ErrCount = ErrCount + 1
                ReDim Preserve ErrStrings(ErrCount)
                ErrorString = "Row = " & ToSTR(ThisChangeData.RowNum) & ":  " & GetChangeCodeErrorText(ErrorFlag)
                Select Case ErrorFlag
                    Case ChangeObjErrorEnum.chngerrObjNotFound
                        ErrorString = ErrorString & ", ObjectID = " & ToSTR(ID)
                    Case ChangeObjErrorEnum.chngerrInvalidParamID
                        ' For text-based sheets, the parameter is shown as the cell text captured
                        ' while parsing; numeric sheets show the parameter ID instead.
                        If UsesTextForType Then
                            ErrorString = ErrorString & ", ObjectID=" & ToSTR(ID) & ", Param=" & ThisChangeData.ExcelErrorString

                        Else
                            ErrorString = ErrorString & ", ObjectID=" & ToSTR(ID) & ", ParamID=" & ToSTR(PipeParam)
                        End If
                    Case ChangeObjErrorEnum.chngerrParamConflict
                        ErrorString = ErrorString & ", ObjectID=" & ToSTR(ID) & ", Param= " & GetChangeParamText(ObjType, PipeParam) & " (ID=" & ToSTR(PipeParam) & ") is not appropriate with current settings."
                    Case ChangeObjErrorEnum.chngerrParamValueInvalid
                        ErrorString = ErrorString & ", ObjectID=" & ToSTR(ID) & ", Param= " & GetChangeParamText(ObjType, PipeParam) & " (ID=" & ToSTR(PipeParam) & ") value is out of range or not valid."
                    Case ChangeObjErrorEnum.chngerrChangeTypeInvalid
                        ErrorString = ErrorString & ", ObjectID=" & ToSTR(ID) & ", ChangeCode=" & ToSTR(ChangeCode) & ", type not appropriate or supported."
                    Case ChangeObjErrorEnum.chngerrExcelDataInvalid
                        ErrorString = ErrorString & ", " & ThisChangeData.ExcelErrorString
                    Case ChangeObjErrorEnum.chngerrParamNoUnits
                        ErrorString = ErrorString & ", ObjectID=" & ToSTR(ID) & ", Param= " & GetChangeParamText(ObjType, PipeParam) & " (ID=" & ToSTR(PipeParam) & ")"
                    Case ChangeObjErrorEnum.chngerrObjTypeInvalid
                        ErrorString = ErrorString & " " & ThisChangeData.ExcelErrorString
                    Case ChangeObjErrorEnum.chngerrScenarioNotFound, ChangeObjErrorEnum.chngerrScenarioNotUnique
                        ErrorString = ErrorString & ": " & ThisChangeData.ExcelErrorString
                    Case Else
                        ErrorString = ErrorString & ", ObjectID=" & ToSTR(ID) & ", Param= " & GetChangeParamText(ObjType, PipeParam) & " (ID=" & ToSTR(PipeParam) & ")"
                End Select
                ErrStrings(ErrCount) = ErrorString
            End If
        Next


        '************************************************************************************

        MSExcelWrkBk.Close(False)
        ' Excel is shut down once every row has been applied, before the base scenario is
        ' reloaded.
        MSExcel.Quit()
        MSExcelSht = Nothing
        MSExcelWrkBk = Nothing
        MSExcel = Nothing

        'Make sure the base scenario is the current one loaded.
        If OldScenIndex <> BaseCurrentScenario Then
            ' Uses the same update-then-load sequence as the apply loop. It runs only when some
            ' row moved the loaded scenario away from the starting one.
            ScenarioMgr.UpdateCurrentScenario(True)
            OldScenIndex = BaseCurrentScenario
            ScenPath2 = ScenarioMgr.Scenario(OldScenIndex).FullPath
            'Update the current scenario path.
            ScenarioMgr.CurrentPathName = ScenPath2
            ScenarioMgr.LoadNewScenario(ScenPath2, False, False)
        End If

        If ChangedPipeCount > 0 Then
            FORMMDI.displayStatus("Updating the Pipes That Have Changes.")
            PipeErrCount = 0
            ' The dynamic array is read from index 1 to ChangedPipeCount, and indices of 0 or less
            ' are skipped. ChkPipeMSTConsistency reports through RetVal and InputStr: 0 means the
            ' pipe is updated for its new size and ID, and any other value adds InputStr to the
            ' error list.
            For I = 1 To ChangedPipeCount
                ObjIndex = CInt(PipesWithIDOrMSTChange(I))
                If ObjIndex > 0 Then
                    PipeObj(ObjIndex).ChkPipeMSTConsistency(0, 0, RetVal, InputStr)
                    If RetVal = 0 Then
                        PipeObj(ObjIndex).UpdatePipeOnMSTAndIDChange()
                    Else
                        PipeErrCount = PipeErrCount + 1
                        ' The first pipe failure adds a heading, preceded by a blank line when row
                        ' errors already exist. These lines count toward ErrCount and appear in
                        ' the same error list.
                        If PipeErrCount = 1 Then
                            If ErrCount > 0 Then
                                ErrCount = ErrCount + 1
                                ReDim Preserve ErrStrings(ErrCount)
                                ErrStrings(ErrCount) = ""
                            End If
                            ErrCount = ErrCount + 1
                            ReDim Preserve ErrStrings(ErrCount)
                            ErrStrings(ErrCount) = "The following pipes had errors setting the Material, Size and Type"
                        End If
                        ErrCount = ErrCount + 1
                        ReDim Preserve ErrStrings(ErrCount)
                        ErrStrings(ErrCount) = InputStr & "'. Open the Pipe Properties Window and correct the settings."
                    End If
                End If
            Next

        End If
        PipesWithIDOrMSTChange = Nothing
        FORMMDI.displayStatus("Done with Excel Changes.")

        '******************************************************************
        Info = New InfoForm
        ' The log lists errors first under a count heading, then a 50-character rule of '=', then
        ' the successful changes, or "***** NONE *****" when there were none.
        With Info
            .Text = "Object Change Log"
            .LBL_Header.Text = ""
            ' A help topic is set only when the form does not already have one.
            If .HelpTopic = Nothing Then .HelpTopic = 600
            If ErrCount > 0 Then
                If .LST_Info.Items.Count > 0 Then .LST_Info.AFTListAdd(" ")
                If ErrCount = 1 Then
                    .LST_Info.AFTListAdd("The following error occurred processing the changes.")
                Else
                    .LST_Info.AFTListAdd("The following " & ToSTR(ErrCount) & " ERROR(S) occurred processing the changes.")
                End If
                .LST_Info.AFTListAdd(" ")
                For I = 1 To ErrCount
                    .LST_Info.AFTListAdd(ErrStrings(I))
                Next
            End If
            If .LST_Info.Items.Count > 0 Then
                .LST_Info.AFTListAdd(" ")
                .LST_Info.AFTListAdd(New String("="c, 50))
                .LST_Info.AFTListAdd(" ")
            End If
            ' The singular heading is used for 0 or 1 changes; with 0, the NONE line follows it.
            If ChangeCount <= 1 Then .LST_Info.AFTListAdd("The following change was made.")
            If ChangeCount > 1 Then .LST_Info.AFTListAdd("The following " & ToSTR(ChangeCount) & " changes were made.")
            .LST_Info.AFTListAdd(" ")
            If ChangeCount = 0 Then .LST_Info.AFTListAdd("***** NONE *****")
            For I = 1 To ChangeCount
                .LST_Info.AFTListAdd(ChangeStrings(I))
            Next
            .ShowData(0, 0, True)
            Cursor.Current = Cursors.Default
        End With
        ' The log is modal and owned by FORMMDI, so the refresh below runs only after the user
        ' closes it.
        Info.ShowDialog(FORMMDI)

        ' After the log closes, the model and object status displays are refreshed, and the status
        ' bar is reset to the current scenario's name.
        ModelChangeEffect(0, False, False)
        SetModelStatus(False, False, True)
        RefreshObjectStatus()
        Cursor.Current = Cursors.Default
        FORMMDI.displayStatus(GetTrimmedScenarioName(ScenarioMgr.CurrentPathName, "Scenario: "))

    End Sub

#End Region

    ''' <summary>
    ''' Applies one parameter change to the pipe or junction numbered ID in the loaded scenario, through
    ''' the object's own ChangePipeParams or ChangeJctParams.
    ''' </summary>
    Friend Function ChangeObjectParams(ByVal ObjType As objtypesEnum, ByVal ID As Integer, ByVal PrameterID As ChangeParamsEnum, ByVal ChangeCode As ChangeCodeEnum, ByVal NewSingleParam As Single, ByVal NewIntParam As Integer, ByVal NewStringParam As String) As ChangeObjErrorEnum
        Dim ObjIndex As Integer

        Select Case ObjType
            Case objtypesEnum.objtypePipe
                ' An index of 0 or less means no pipe has that number, so chngerrObjNotFound is
                ' returned without touching any object.
                ObjIndex = PipeIndexFromTag(ID)
                If ObjIndex <= 0 Then Return ChangeObjErrorEnum.chngerrObjNotFound
                Return PipeObj(ObjIndex).ChangePipeParams(PrameterID, ChangeCode, NewSingleParam, NewIntParam, NewStringParam)
            Case objtypesEnum.objtypeJct
                ' Junctions follow the same rule: no junction with that number gives
                ' chngerrObjNotFound.
                ObjIndex = JctIndexFromTag(ID)
                If ObjIndex <= 0 Then Return ChangeObjErrorEnum.chngerrObjNotFound
                Return JctObj(ObjIndex).ChangeJctParams(PrameterID, ChangeCode, NewSingleParam, NewIntParam, NewStringParam)
            Case Else
                ' Any object type other than pipe or junction is rejected here.
                Return ChangeObjErrorEnum.chngerrObjTypeInvalid
        End Select
    End Function

End Module
