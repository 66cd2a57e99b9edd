Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Text.RegularExpressions


Partial Friend Class CExcelExportManager

  '----------------------------------------------------------------
  ' Find the index of an export item, given its ID
  '----------------------------------------------------------------
  Friend Function GetExportItemIndexFromID(ByRef VarID As Integer) As Integer

    ' Returns the zero-based position of the first item with this ID, or -1 when no item has it.
    For Index = 0 To ExcelExportItemList.Count - 1
      If ExcelExportItemList(Index).ExportItemID = VarID Then
        Return Index
      End If
    Next Index
    Return -1

  End Function


  '----------------------------------------------------------------
  ' Save all of the Excel Export Data to the Data File
  '----------------------------------------------------------------
  Friend Sub SaveAllExcelExportData(ByRef FileNum As Integer)

    Dim Index As Integer
    Dim ColonType As String = GetSepTypeCharacter(sepTypeEnum.SepTypeComma)

    PrintLine(FileNum, " ")
    PrintLine(FileNum, "[EXCEL EXPORT DATA]")
    ' Keys are written in the same order that ReadAllExcelExportData asks for them.
    PrintLine(FileNum, "Version=" + mvarVersion.ToString)
    PrintLine(FileNum, "FileLocationType=" + FileLocationType.ToString)
    PrintLine(FileNum, "WorkBookPathName=" + WorkBookPathName)
    PrintLine(FileNum, "NextExportItemID=" + mvarNextExportItemID.ToString)
    PrintLine(FileNum, "NumExportItems=" + ExcelExportItemList.Count.ToString)
    ' Item lines are numbered from 1, which matches the reader's "Item " + n loop. The list itself
    ' is zero-based, hence Index - 1.
    For Index = 1 To ExcelExportItemList.Count
      PrintLine(FileNum, "Item " + Index.ToString + "= " + ExcelExportItemList.Item(Index - 1).BuildData)
    Next Index
    PrintLine(FileNum, "OpenWhenAdding=" + CBooleanWrite(OpenWhenAdding))
    PrintLine(FileNum, "ForExistingItems=" + CStr(ForExistingItems))
    PrintLine(FileNum, "AutoExportAfterRun=" + CBooleanWrite(AutoExportAfterRun))
    PrintLine(FileNum, "ExportGuide=" + CBooleanWrite(ExportGuide))
    PrintLine(FileNum, "BatchExportMode=" + CStr(BatchExportMode))
    PrintLine(FileNum, "ShowSheetCellOverwrites=" + CBooleanWrite(ShowSheetCellOverwrites))

  End Sub


  '----------------------------------------------------------------
  ' Read all of the Excel Export Data from the Data File
  '----------------------------------------------------------------
  Friend Sub ReadAllExcelExportData(ByRef FileNum As Integer, ByRef ErrLocation As String)
    If EXE_Mode Then
      ' In EXE mode a failed conversion skips that key and reading carries on. Otherwise the error
      ' goes back to the caller with the list already cleared.
      On Error Resume Next
    End If
    Dim Buff As String
    Dim CharCount As Integer = 0
    Dim ExcelExportItemListTemp As CExcelExportItem

    ErrLocation = ""

    ' The list is cleared first so that reading into an existing manager does not append to items
    ' already held.
    Call ClearAllExportItems()

    Call GetInputLine("Version", CharCount, Buff, ErrLocation)
    ' When a key is absent, the field keeps the value it had before the read.
    If (CharCount > 0) Then mvarVersion = CInteger(Buff, False)

    Call GetInputLine("FileLocationType", CharCount, Buff, ErrLocation)
    If (CharCount > 0) Then FileLocationType = CInteger(Buff, False)

    Call GetInputLine("WorkBookPathName", CharCount, Buff, ErrLocation)
    If (CharCount > 0) Then WorkBookPathName = Buff

    Call GetInputLine("NextExportItemID", CharCount, Buff, ErrLocation)
    If (CharCount > 0) Then mvarNextExportItemID = CInteger(Buff, False)

    Dim NumItems As Integer
    Call GetInputLine("NumExportItems", CharCount, Buff, ErrLocation)
    ' NumItems starts at 0, so a missing count reads no items.
    If (CharCount > 0) Then NumItems = CInteger(Buff, False)

    For IndexCount = 1 To NumItems
      Call GetInputLine("Item " + IndexCount.ToString, CharCount, Buff, ErrLocation)
      ' An absent item line is skipped, so the list can end up shorter than NumItems.
      If (CharCount > 0) Then
        ExcelExportItemListTemp = New CExcelExportItem
        ExcelExportItemListTemp.ParseData(Buff)
        ExcelExportItemList.Add(ExcelExportItemListTemp)
      End If
    Next IndexCount

    Call GetInputLine("OpenWhenAdding", CharCount, Buff, ErrLocation)
    If (CharCount > 0) Then OpenWhenAdding = CBool(Buff)

    Call GetInputLine("ForExistingItems", CharCount, Buff, ErrLocation)
    If (CharCount > 0) Then ForExistingItems = CInt(Buff)

    Call GetInputLine("AutoExportAfterRun", CharCount, Buff, ErrLocation)
    If (CharCount > 0) Then AutoExportAfterRun = CBool(Buff)

    Call GetInputLine("ExportGuide", CharCount, Buff, ErrLocation)
    If (CharCount > 0) Then ExportGuide = CBool(Buff)

    Call GetInputLine("BatchExportMode", CharCount, Buff, ErrLocation)
    If (CharCount > 0) Then BatchExportMode = CInt(Buff)

    Call GetInputLine("ShowSheetCellOverwrites", CharCount, Buff, ErrLocation)
    If (CharCount > 0) Then ShowSheetCellOverwrites = CBool(Buff)

    ' Reset here so that a read which finishes leaves no error location behind.
    ErrLocation = ""

  End Sub


  '----------------------------------------------------------------
  ' Clear all the items from the manager
  '----------------------------------------------------------------
  Friend Sub ClearAllExportItems()
    ExcelExportItemList.Clear()
  End Sub


  '----------------------------------------------------------------
  ' Add an export item to the list
  '----------------------------------------------------------------
  Friend Sub AddExportItem(ByRef ExportItem As CExcelExportItem)
    ExcelExportItemList.Add(ExportItem)
  End Sub

  Friend Function GetExcelExportItemList() As List(Of CExcelExportItem)
    ' This returns the live list, not a copy. Any change a caller makes affects what is saved.
    Return ExcelExportItemList
  End Function

  Friend Shared Function CellIsValid(ByVal StartCell As String) As Boolean
    ' This expression allows for the proper Excel spreadsheet cell designations which (at the time of this writing) are 
    ' A to XFD for the column and 1 to 1048576 for the rows.
    ' Also note that using the "$" to specify absolute cell addresses is not supported.
    Dim ValidFormatExpression As String = "^(?:[A-Z]|[A-Z][A-Z]|[A-W][A-Z][A-Z]|X[A-E][A-Z]|XF[A-D])(?:[1-9]|[1-9][0-9]|[1-9][0-9][0-9]|[1-9][0-9][0-9][0-9]|[1-9][0-9][0-9][0-9][0-9]|[1-9][0-9][0-9][0-9][0-9][0-9]|10[0-3][0-9][0-9][0-9][0-9]|104[0-7][0-9][0-9][0-9]|1048[0-4][0-9][0-9]|10485[0-6][0-9]|104857[0-6])$"
    ' Only uppercase letters match, so "a1" fails. Rows run from 1 to 1048576 with no leading
    ' zero: "B12" matches, while "B0" and "B1048577" fail. The seven-digit branches narrow step by
    ' step: 1039999, then 1047999, 1048499, 1048569, and finally 1048576.
    CellIsValid = IsStringAMatch(ValidFormatExpression, StartCell)

  End Function
  Friend Shared Function SheetNameIsValid(ByVal SheetName As String) As Boolean
    ' First test the string length (31 chars max by Excel limit) then use a regex
    If SheetName.Length <= 31 And SheetName <> "" Then
      ' This pattern is unanchored on purpose. One forbidden character anywhere (/ \ [ ] * : ?)
      ' makes the name invalid.
      Dim ValidFormatExpression As String = "[/\\[\]*\:\?]"
      SheetNameIsValid = Not IsStringAMatch(ValidFormatExpression, SheetName)
    Else
      SheetNameIsValid = False
    End If

  End Function

  ' Uses a regular expression to determine if a string matches a regular expression pattern.
  Friend Shared Function IsStringAMatch(ByVal RegExString As String, ByVal StringToTest As String) As Boolean
    ' Match searches anywhere in the string. A pattern that must cover the whole input has to
    ' carry its own ^ and $ anchors, as the cell pattern does.
    Dim AlphaCheckRegExpression As New Regex(RegExString)
    Dim AlphaCheckInputMatch As Match = AlphaCheckRegExpression.Match(StringToTest)

    If AlphaCheckInputMatch.Success Then
      ' Cell is a Match.
      IsStringAMatch = True
    Else
      ' Cell is NOT a Match.
      IsStringAMatch = False

    End If
  End Function

  '----------------------------------------------------------------
  ' Execute the Export procedure
  '----------------------------------------------------------------
  Friend Sub ExecuteExcelExport(ByRef SendingForm As Windows.Forms.Form, Optional ByVal ClearErrorsAndCompletedTasks As Boolean = False, Optional ByVal ForceExport As Boolean = False)
    ' The parameters are not used. Every call shows only this message.
    ShowMessage("The Viewer is not able to export.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
  End Sub

  Friend Function ConvertObjTypesEnumToString(ByVal ObjectType As COMPDATA.objtypesEnum) As String

    Dim ObjectName As String

    Dim langPipe = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "")
    Dim langInternalPoints As String
    Dim langGSLSlurryOutVals = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Slurry", "", "", "", "")
    Dim langJunction = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Junction", "", "", "", "") ' Use the same name that the component/icon uses, which comes from the language file.
    Dim langPumpSummary As String
    Dim langValveSummary = LanguageObj.GetLangString(LangGroupEnum.langgroupVALVE_INFO, "Valve Summary", "", "", "", "") ' Use the same name that the component/icon uses, which comes from the language file.
    Dim langHEXSummary = LanguageObj.GetLangString(LangGroupEnum.langgroupHEX_INFO, "Heat Exchanger Summary", "", "", "", "") ' Use the same name that the component/icon uses, which comes from the language file.
    Dim langTankSummary As String
    Dim langProfile = LanguageObj.GetLangString(LangGroupEnum.langgroupEXCEL_INFO, "Profile", "", "", "", "")
    Dim langPumpSystemCurve = LanguageObj.GetLangString(LangGroupEnum.langgroupEXCEL_INFO, "Pump System Curve", "", "", "", "")
    Dim langGSCGoal = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "GSC Goals", "", "", "", "")
    Dim langGSCVariable = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "GSC Variables", "", "", "", "")
    Dim langPipeTransient = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe Transient", "", "", "", "")
    Dim langSlurryTransient = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Slurry Transient", "", "", "", "")
    Dim langJunctionTransient = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Junction Transient", "", "", "", "")
    Dim langPumpTransient = LanguageObj.GetLangString(LangGroupEnum.langgroupPUMP_INFO, "Pump Transient", "", "", "", "")
    Dim langValveTransient = LanguageObj.GetLangString(LangGroupEnum.langgroupVALVE_INFO, "Valve Transient", "", "", "", "")
    Dim langHEXTransient = LanguageObj.GetLangString(LangGroupEnum.langgroupHEX_INFO, "Heat Exchanger Transient", "", "", "", "")
    Dim langTankTransient As String

    ' In the TANS application the pump and tank results get the compressor/fan and tank labels.
    ' Other applications get the pump and reservoir labels.
    If GetAppNumber("") = AppNumber.TANS Then
      langPumpSummary = LanguageObj.GetLangString(LangGroupEnum.langgroupPUMP_INFO, "Compressor/Fan Summary", "", "", "", "") ' Use the same name that the component/icon uses, which comes from the language file.
      langInternalPoints = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Axial Points", "", "", "", "")
      langTankSummary = LanguageObj.GetLangString(LangGroupEnum.langgroupTANK_INFO, "Tank Summary", "", "", "", "") ' Use the same name that the component/icon uses, which comes from the language file.
      langTankTransient = LanguageObj.GetLangString(LangGroupEnum.langgroupTANK_INFO, "Tank Transient", "", "", "", "") ' Use the same name that the component/icon uses, which comes from the language file.

    Else
      langPumpSummary = LanguageObj.GetLangString(LangGroupEnum.langgroupPUMP_INFO, "Pump Summary", "", "", "", "") ' Use the same name that the component/icon uses, which comes from the language file.
      langTankSummary = LanguageObj.GetLangString(LangGroupEnum.langgroupTANK_INFO, "Reservoir Summary", "", "", "", "") ' Use the same name that the component/icon uses, which comes from the language file.
      langTankTransient = LanguageObj.GetLangString(LangGroupEnum.langgroupTANK_INFO, "Reservoir Transient", "", "", "", "") ' Use the same name that the component/icon uses, which comes from the language file.

    End If


    Dim langMaxMin As String = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Forces", "", "", "", "")
    Dim langTransientMaxMin As String = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Transient Max/Min", "", "", "", "")
    Dim langPFAForces = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Excitation Frequency Analysis", "", "", "", "")
    Dim langTransientGraph = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Transient", "", "", "", "")
    Dim langTransientPipeGraph = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Transient Pipe", "", "", "", "")
    Dim langTransientJctGraph = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Transient Junction", "", "", "", "")

    Select Case ObjectType
      Case COMPDATA.objtypesEnum.objtypePipe : ObjectName = langPipe

      Case COMPDATA.objtypesEnum.objtypePipeInternal : ObjectName = langInternalPoints
      Case COMPDATA.objtypesEnum.objtypeSlurryOutput : ObjectName = langGSLSlurryOutVals
      Case COMPDATA.objtypesEnum.objtypeJct : ObjectName = langJunction
      Case COMPDATA.objtypesEnum.objtypePumpSummary : ObjectName = langPumpSummary
      Case COMPDATA.objtypesEnum.objtypeValveSummary : ObjectName = langValveSummary
      Case COMPDATA.objtypesEnum.objtypeHexSummary : ObjectName = langHEXSummary
      Case COMPDATA.objtypesEnum.objtypeTankSummary : ObjectName = langTankSummary
      Case COMPDATA.objtypesEnum.objtypeProfileGraph : ObjectName = langProfile
      Case COMPDATA.objtypesEnum.objTypePumpSystemCurveGraph : ObjectName = langPumpSystemCurve
      ' Both force types share the single "Forces" label.
      Case COMPDATA.objtypesEnum.objtypeForceSet, _
           COMPDATA.objtypesEnum.objtypeForceGraph : ObjectName = langMaxMin

      Case COMPDATA.objtypesEnum.objtypePipeTransientMaxMin : ObjectName = langTransientMaxMin
      Case COMPDATA.objtypesEnum.objtypePFAGraph : ObjectName = langPFAForces

      Case COMPDATA.objtypesEnum.objtypeXTSTransientGraph : ObjectName = langTransientGraph
      Case COMPDATA.objtypesEnum.objtypeGSCGoal : ObjectName = langGSCGoal
      Case COMPDATA.objtypesEnum.objtypeGSCVariable : ObjectName = langGSCVariable

      Case COMPDATA.objtypesEnum.objtypePipeTransient : ObjectName = langPipeTransient
      Case COMPDATA.objtypesEnum.objtypeSlurryTransient : ObjectName = langSlurryTransient
      Case COMPDATA.objtypesEnum.objtypeJctTransient : ObjectName = langJunctionTransient
      Case COMPDATA.objtypesEnum.objtypePumpTransient : ObjectName = langPumpTransient
      Case COMPDATA.objtypesEnum.objtypeValveTransient : ObjectName = langValveTransient
      Case COMPDATA.objtypesEnum.objtypeHexTransient : ObjectName = langHEXTransient
      Case COMPDATA.objtypesEnum.objtypeTankTransient : ObjectName = langTankTransient

      Case COMPDATA.objtypesEnum.objtypeTransientPipeGraph : ObjectName = langTransientPipeGraph
      Case COMPDATA.objtypesEnum.objtypeTransientJctGraph : ObjectName = langTransientJctGraph

    End Select
    ' A type not listed in the Select leaves ObjectName unassigned, so Nothing is returned.
    Return ObjectName

  End Function

End Class
