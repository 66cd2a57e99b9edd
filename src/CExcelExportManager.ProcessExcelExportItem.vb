' Writes one export item's results into a block of an Excel worksheet anchored at the item's start
' cell. ProcessExcelExportItem first fills a SortedList that maps object tags to array indices,
' plus three parallel lists of parameter IDs, unit-family indices and unit names, choosing their
' contents by export type and source object type. It then works out row and column offsets from
' the header and units flags. Next it writes object names down the start column, parameter names
' across the start row and unit labels near them, and finally fills the data grid one parameter at
' a time. Each value write is preceded by a CheckForCellData call for the same cell, and optional
' cell comments go through ProcessComments. The method reads PipeObj, JctObj, GSCManager,
' WkspGroups, SystemData and ExcelWorkbook, so these must be populated first.
Option Strict Off
Imports System.Math
Imports ArrowGlobal.Enumerations
Imports ArrowGlobal.Structures
Imports EpanetClassLibrary
Imports EXCEL = Microsoft.Office.Interop.Excel

Partial Friend Class CExcelExportManager

#Region "ProcessExcelExportItem method"

  ''' <summary>
  ''' ExportItemRow is never used for positioning; it is only handed on to CheckForCellData and
  ''' ProcessComments. All worksheet access goes through ExcelWorksheet.Cells.
  ''' </summary>
  Friend Sub ProcessExcelExportItem(ByRef ExcelWorksheet As EXCEL.Worksheet, ByVal ExportItem As CExcelExportItem, ByVal ExportItemRow As Integer)

    Dim TagIndex As Integer
    ' Keys are the object tags and values are indices into PipeObj, JctObj or the GSC goal and
    ' variable arrays. Because this is a SortedList, For Each and the positional Keys(i) and
    ' Values(i) both run in ascending tag order. Adding a tag that is already present throws an
    ' ArgumentException.
    Dim objTagList As New SortedList(Of Integer, Integer)
    ' These three lists grow together, one entry per output parameter, so position i in each
    ' describes the same parameter. Every branch below adds to all three or to none of them.
    Dim objParamList As New List(Of Integer)
    Dim objUnitFamilyList As New List(Of Integer)
    Dim objUnitsList As New List(Of String)
    Dim singleValue As Single
    Dim fAbsParam As Single
    Dim sStringToDisplay As String
    Dim sCommentText As String
    Dim sPipeNumberPart As String
    ' Both values stay fixed and are passed unchanged to every GetSingleExcelExportValue call.
    Dim iUnits As Integer = 1
    Dim iSubObject As Integer = 0

    With ExportItem
      'First find if the source object type is a valid array type
      Select Case .ExportType
        '-------------------------------------------------------------------------------------------------------------------------
        Case optExcelExportTypeSingle

          ' A Single export covers one object and the item's own single parameter. Pipe-based
          ' source types resolve the tag through the pipe table, and all other types fall through
          ' to the junction table.
          Select Case .SourceObjectType
            Case objtypesEnum.objtypePipe, objtypesEnum.objtypePipeHTOutput, objtypesEnum.objtypeSlurryOutput, objtypesEnum.objtypePipeInternal, objtypesEnum.objtypeSizingSizingTable, _
              objtypesEnum.objtypeCostReportPipes
              'only one tag required here
              TagIndex = PipeIndexFromTag(.ObjectTag)
            ' The goal is found by a linear search on GoalID over 1 to NumGoals. If no goal
            ' matches, TagIndex keeps the 0 it was declared with.
            Case objtypesEnum.objtypeGSCGoal
              For goalindex = 1 To GSCManager.NumGoals
                If GSCManager.GoalObj(goalindex).GoalID = .ObjectTag Then
                  TagIndex = goalindex
                  Exit For
                End If
              Next
            Case objtypesEnum.objtypeGSCVariable
              For varindex = 1 To GSCManager.NumVariables
                If GSCManager.VariableObj(varindex).VariableID = .ObjectTag Then
                  TagIndex = varindex
                  Exit For
                End If
              Next
            ' The junction lookup uses the absolute tag, while the list key below keeps the sign.
            ' That sign later picks PipeNumber(3) or PipeNumber(2) in valve-summary headers and
            ' comments.
            Case Else
              'only one tag required here
              TagIndex = JctIndexFromTag(Math.Abs(.ObjectTag))
          End Select
          ' The key is the signed user tag and the value is the resolved array index.
          objTagList.Add(.ObjectTag, TagIndex)

          'the same parameter for each object
          objParamList.Add(.ParameterID)
          objUnitFamilyList.Add(.UnitFamily)
          objUnitsList.Add(.Units)
          '-------------------------------------------------------------------------------------------------------------------------
        Case optExcelExportTypeSelect
          ' In Select mode, GSC goals and variables export every entry whose Apply flag is set,
          ' each with its own parameter and units. Other types export every object that
          ' GetSortedTagIndexList returns, all against the item's one chosen parameter.
          Select Case .SourceObjectType
            Case objtypesEnum.objtypeGSCGoal
              'can be any number of unique param/unitFamily/units columns
              For goalindex = 1 To GSCManager.NumGoals
                If GSCManager.GoalObj(goalindex).Apply Then
                  objTagList.Add(GSCManager.GoalObj(goalindex).GoalID, goalindex)
                  objParamList.Add(GSCManager.GoalObj(goalindex).ParameterType)
                  ' The unit family is derived from the goal's unit name rather than taken from
                  ' the export item.
                  objUnitFamilyList.Add(GetUnitFamilyIndexFromUnitName(GSCManager.GoalObj(goalindex).GoalValueUnits))
                  objUnitsList.Add(GSCManager.GoalObj(goalindex).GoalValueUnits)
                End If
              Next goalindex
            Case objtypesEnum.objtypeGSCVariable
              'can be any number of unique param/unitFamily/units columns
              Dim VariableValue As Single
              Dim VariableUnits As String
              For varindex = 1 To GSCManager.NumVariables
                If GSCManager.VariableObj(varindex).Apply Then
                  objTagList.Add(GSCManager.VariableObj(varindex).VariableID, varindex)
                  objParamList.Add(GSCManager.VariableObj(varindex).ParameterType)
                  'get current value, to see if units are in SI
                  Select Case GSCManager.VariableObj(varindex).ObjectType
                    Case GSCPipe
                      Dim Index As Integer = PipeIndexFromTag(GSCManager.VariableObj(varindex).ObjectTag)
                      PipeObj(Index).GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCManager.VariableObj(varindex).ParameterType, VariableUnits, VariableValue)
                    Case Else 'it's a junction-based object
                      'for regular flow junctions, tank junctions, or hex junctions
                      Dim index As Integer = JctIndexFromTag(GSCManager.VariableObj(varindex).ObjectTag)
                      JctObj(index).GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCManager.VariableObj(varindex).ParameterType, VariableUnits, VariableValue)
                  End Select
                  objUnitFamilyList.Add(GetUnitFamilyIndexFromUnitName(VariableUnits))
                  objUnitsList.Add(VariableUnits)
                End If
              Next varindex
            Case Else
              'can be any number of unique param/unitFamily/units columns
              objTagList = GetSortedTagIndexList(.SourceObjectType)
              objParamList.Add(.ParameterID)
              objUnitFamilyList.Add(.UnitFamily)
              objUnitsList.Add(.Units)
          End Select
          '-------------------------------------------------------------------------------------------------------------------------
        Case optExcelExportTypeFlowArrays
          ' A FlowArrays export covers one object with many parameters. For pipe and junction
          ' types, GetListOfOutputParams supplies every output parameter; GSC goals and variables
          ' still use only the item's single parameter.
          Select Case .SourceObjectType
            Case objtypesEnum.objtypePipe, objtypesEnum.objtypePipeHTOutput, objtypesEnum.objtypeSlurryOutput, objtypesEnum.objtypePipeInternal, objtypesEnum.objtypeSizingSizingTable, _
              objtypesEnum.objtypeCostReportPipes
              'only one tag required here
              TagIndex = PipeIndexFromTag(.ObjectTag)
              'no user-selection of params for these types
              objTagList.Add(.ObjectTag, TagIndex)
              ' One call appends to all three parallel lists, which keeps them the same length.
              GetListOfOutputParams(.SourceObjectType, objParamList, objUnitFamilyList, objUnitsList, 0)
            Case objtypesEnum.objtypeGSCGoal
              'only one tag required here
              For goalindex = 1 To GSCManager.NumGoals
                If GSCManager.GoalObj(goalindex).GoalID = .ObjectTag Then
                  TagIndex = goalindex
                  Exit For
                End If
              Next
              objTagList.Add(.ObjectTag, TagIndex)
              objParamList.Add(.ParameterID)
              objUnitFamilyList.Add(.UnitFamily)
              objUnitsList.Add(.Units)
            Case objtypesEnum.objtypeGSCVariable
              'only one tag required here
              For variableindex = 1 To GSCManager.NumVariables
                If GSCManager.VariableObj(variableindex).VariableID = .ObjectTag Then
                  TagIndex = variableindex
                  Exit For
                End If
              Next
              objTagList.Add(.ObjectTag, TagIndex)
              objParamList.Add(.ParameterID)
              objUnitFamilyList.Add(.UnitFamily)
              objUnitsList.Add(.Units)
            Case Else
              'only one tag required here
              TagIndex = JctIndexFromTag(Math.Abs(.ObjectTag)) 'could be pipe or junction that calls it
              objTagList.Add(.ObjectTag, TagIndex)
              GetListOfOutputParams(.SourceObjectType, objParamList, objUnitFamilyList, objUnitsList, 0)
          End Select
          '-------------------------------------------------------------------------------------------------------------------------
        Case optExcelExportTypeDataArrays
          ' A DataArrays export is a full grid: for non-GSC types it covers every listed object
          ' against every output parameter. GSC goals and variables are handled exactly as in
          ' Select mode.
          Select Case .SourceObjectType
            Case objtypesEnum.objtypeGSCGoal
              'can be any number of unique param/unitFamily/units columns
              For goalindex = 1 To GSCManager.NumGoals
                If GSCManager.GoalObj(goalindex).Apply Then
                  objTagList.Add(GSCManager.GoalObj(goalindex).GoalID, goalindex)
                  objParamList.Add(GSCManager.GoalObj(goalindex).ParameterType)
                  objUnitFamilyList.Add(GetUnitFamilyIndexFromUnitName(GSCManager.GoalObj(goalindex).GoalValueUnits))
                  objUnitsList.Add(GSCManager.GoalObj(goalindex).GoalValueUnits)
                End If
              Next goalindex
            Case objtypesEnum.objtypeGSCVariable
              'can be any number of unique param/unitFamily/units columns
              Dim VariableValue As Single
              Dim VariableUnits As String
              For varindex = 1 To GSCManager.NumVariables
                If GSCManager.VariableObj(varindex).Apply Then
                  objTagList.Add(GSCManager.VariableObj(varindex).VariableID, varindex)
                  objParamList.Add(GSCManager.VariableObj(varindex).ParameterType)
                  'get current value, to see if units are in SI
                  Select Case GSCManager.VariableObj(varindex).ObjectType
                    Case GSCPipe
                      Dim Index As Integer = PipeIndexFromTag(GSCManager.VariableObj(varindex).ObjectTag)
                      PipeObj(Index).GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCManager.VariableObj(varindex).ParameterType, VariableUnits, VariableValue)
                    Case Else 'it's a junction-based object
                      'for regular flow junctions, tank junctions, or hex junctions
                      Dim index As Integer = JctIndexFromTag(GSCManager.VariableObj(varindex).ObjectTag)
                      JctObj(index).GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCManager.VariableObj(varindex).ParameterType, VariableUnits, VariableValue)
                  End Select
                  objUnitFamilyList.Add(GetUnitFamilyIndexFromUnitName(VariableUnits))
                  objUnitsList.Add(VariableUnits)
                End If
              Next varindex
            Case Else
              objTagList = GetSortedTagIndexList(.SourceObjectType)
              'no user-selection of params for these types
              GetListOfOutputParams(.SourceObjectType, objParamList, objUnitFamilyList, objUnitsList, 0)
          End Select
      End Select

      Dim sObjectHeader As String
      Dim sUnitsHeader As String
      Dim sParamHeader As String
      Dim iDataStartingColumn As Integer
      Dim iDataStartingRow As Integer
      Dim iObjectHeaderOffset As Integer
      Dim iUnitsHeaderOffset As Integer


      'then process data
      sObjectHeader = ""
      sUnitsHeader = ""
      iDataStartingColumn = 0
      iDataStartingRow = 0
      iObjectHeaderOffset = 0
      iUnitsHeaderOffset = 0
      sParamHeader = ""

      Dim sRowIndex As String
      Dim iExcelStartRow, iExcelStartColumn As Integer
      ' The start cell is converted to a numeric row and column that anchor every write below;
      ' sRowIndex is not read afterwards.
      CommonStrings.ConvertExcelCellReferenceToRC(ExportItem.StartCell, iExcelStartRow, iExcelStartColumn, sRowIndex)

      'set the header/units header offsets
      If .ExcelHeader Then
        ' Every header, units and data column is computed as iExcelStartColumn + iDataStartingRow
        ' + something, so setting iDataStartingRow to 1 shifts those columns right by one. This
        ' leaves the start column free for object names. iObjectHeaderOffset adds a row for
        ' parameter names, and only array-style non-GSC exports get that row; GSC and Single
        ' exports instead write the parameter text beside the object name.
        Select Case .SourceObjectType
          Case objtypesEnum.objtypeGSCVariable, objtypesEnum.objtypeGSCGoal
            iObjectHeaderOffset = 0
            iDataStartingRow = 1
          Case Else
            Select Case .ExportType
              Case optExcelExportTypeSingle
                iObjectHeaderOffset = 0
                iDataStartingRow = 1
              Case Else
                iObjectHeaderOffset = 1
                iDataStartingRow = 1
            End Select
        End Select
      End If
      ' iUnitsHeaderOffset adds a separate units row only for array-style non-GSC exports. GSC and
      ' Single exports place units in the column after the value instead. iDataStartingColumn is 0
      ' in every branch.
      If .ExcelUnits Then
        Select Case .SourceObjectType
          Case objtypesEnum.objtypeGSCVariable, objtypesEnum.objtypeGSCGoal
            iUnitsHeaderOffset = 0
            iDataStartingColumn = 0
          Case Else
            Select Case .ExportType
              Case optExcelExportTypeSingle
                iUnitsHeaderOffset = 0
                iDataStartingColumn = 0
              Case Else
                iUnitsHeaderOffset = 1
                iDataStartingColumn = 0
            End Select
        End Select
      End If

      'now do the headers
      Dim bIsString As Boolean
      Dim sTextToWrite As String
      Dim iExcelRow, iExcelCol As Integer
      If .ExcelHeader Then
        ' From here TagIndex is reused as a zero-based row counter over objTagList. For Single
        ' exports it also indexes objParamList, whose only entry is at 0.
        TagIndex = 0
        ' objtag is the list's value, which is the array index, not the user tag.
        For Each objtag As Integer In objTagList.Values
          Select Case .SourceObjectType
            Case objtypesEnum.objtypePipe, objtypesEnum.objtypePipeInternal, _
              objtypesEnum.objtypeSlurryOutput, objtypesEnum.objtypePipeHTOutput, objtypesEnum.objtypeSizingSizingTable, _
                  objtypesEnum.objtypeCostReportPipes
              sObjectHeader = PipeObj(objtag).NumberAndName(True, FROMEXCEL, False)
            Case objtypesEnum.objtypeValveSummary
              'check for a valve in a pipe - add the pipe number to the header
              Dim PipeNumberText As String
              If JctObj(objtag).JctType = JctTypeValve Then
                ' For a valve, a negative item tag selects PipeNumber(3) and any other tag selects
                ' PipeNumber(2). The chosen pipe number is appended as P plus its absolute value,
                ' wrapped by AddBrackets.
                If .ObjectTag < 0 Then
                  PipeNumberText = " " & AddBrackets("P" & ToSTR(Math.Abs(JctObj(objtag).PipeNumber(3))), False)
                Else
                  PipeNumberText = " " & AddBrackets("P" & ToSTR(Math.Abs(JctObj(objtag).PipeNumber(2))), False)
                End If
              Else
                PipeNumberText = ""
              End If
              sObjectHeader = JctObj(objtag).NumberAndName(True, FROMEXCEL, False) & PipeNumberText
            Case objtypesEnum.objtypeGSCGoal
              ' Group and global goals show Object1Tag as plain text after a label. Pipe goals
              ' treat Object1Tag as a pipe tag, and any other positive object type is looked up as
              ' a junction.
              Select Case GSCManager.GoalObj(objtag).ObjectType
                Case GSCGroup
                  sObjectHeader = "Group Max/Min : " & GSCManager.GoalObj(objtag).Object1Tag
                Case GSCGlobal
                  sObjectHeader = "Group Sum : " & GSCManager.GoalObj(objtag).Object1Tag
                Case GSCPipe
                  Dim PipeIndex As Integer = PipeIndexFromTag(CType(GSCManager.GoalObj(objtag).Object1Tag, Integer))
                  sObjectHeader = PipeObj(PipeIndex).NumberAndName(True, FROMEXCEL, False)
                  ' Object2Tag is converted with CType to Integer whenever it is not "None", so in
                  ' that case it must hold numeric text. It is resolved through the pipe table and
                  ' appended after " : ".
                  If GSCManager.GoalObj(objtag).Differential And (GSCManager.GoalObj(objtag).Object2Tag <> "None") Then
                    Dim JctIndex As Integer = CType(GSCManager.GoalObj(objtag).Object2Tag, Integer)
                    Dim sJctName As String = PipeObj(PipeIndexFromTag(JctIndex)).NumberAndName(True, FROMEXCEL, False)
                    sObjectHeader = sObjectHeader & " : " & sJctName
                  End If
                Case Is > 0 'a regular flow junction, tank junction, or hex junction
                  Dim JctIndex As Integer = JctIndexFromTag(CType(GSCManager.GoalObj(objtag).Object1Tag, Integer))
                  sObjectHeader = JctObj(JctIndex).NumberAndName(True, FROMEXCEL, False)
              End Select
            Case objtypesEnum.objtypeGSCVariable
              Select Case GSCManager.VariableObj(objtag).ObjectType
                Case GSCPipe
                  Dim PipeIndex As Integer = PipeIndexFromTag(GSCManager.VariableObj(objtag).ObjectTag)
                  sObjectHeader = PipeObj(PipeIndex).NumberAndName(True, FROMEXCEL, False)
                Case Is > 0 'a regular flow junction, tank junction, or hex junction
                  Dim JctIndex As Integer = JctIndexFromTag(GSCManager.VariableObj(objtag).ObjectTag)
                  sObjectHeader = JctObj(JctIndex).NumberAndName(True, FROMEXCEL, False)
              End Select
            Case objtypesEnum.objtypeGroup, objtypesEnum.objtypeAddLoss, objtypesEnum.objtypeRawData
              sObjectHeader = JctObj(objtag).NumberAndName(True, FROMEXCEL, False)
            Case Else
              sObjectHeader = JctObj(objtag).NumberAndName(True, FROMEXCEL, False)
          End Select

          'if its a GSC objecct, add the parameter
          Select Case .SourceObjectType
            ' GSC headers get their goal or variable parameter text added in the same cell,
            ' because GSC exports have no separate parameter header row.
            Case objtypesEnum.objtypeGSCGoal
              Dim iCategory As Integer = GSCManager.GoalObj(objtag).ObjectType
              Select Case iCategory
                Case GSCGroup
                  ' A group goal is resolved by name among general groups, and GetGroupType turns
                  ' that into a category. The goal text is appended only for a result of 0 or
                  ' more, so a negative result leaves just the label and group name.
                  Dim iGroupIndex As Integer = WkspGroups.GetGroupNameIndex(GSCManager.GoalObj(objtag).Object1Tag, CGroup.grouptypeEnum.grouptypeGeneral)
                  Dim iGroupType As Integer = GetGroupType(iGroupIndex, True)  'this will give a group index
                  If iGroupType >= 0 Then
                    sObjectHeader = sObjectHeader & " " & GetGSCGoalText(iGroupType, GSCManager.GoalObj(objtag).ParameterType)
                  End If
                Case Else
                  sObjectHeader = sObjectHeader & " " & GetGSCGoalText(iCategory, GSCManager.GoalObj(objtag).ParameterType)
              End Select
            Case objtypesEnum.objtypeGSCVariable
              sObjectHeader = sObjectHeader & " " & GetGSCVarText(GSCManager.VariableObj(objtag).ObjectType, GSCManager.VariableObj(objtag).ParameterType)
            ' For non-GSC Single exports, the parameter name follows the object name in the same
            ' cell. Other export types get parameter names in their own header row instead.
            Case Else
              'GetParameterHeaderNoUnits(element type, paramindex) will return "Note: xxxxx" if the type of info is note
              If .ExportType = optExcelExportTypeSingle Then sObjectHeader &= " " & GetParameterHeaderNoUnits(.SourceObjectType, objParamList(TagIndex))
          End Select
          ' Names go down the start column, one row per object, below the parameter and units rows
          ' when those exist. For example, a DataArrays export anchored at row 5 with both flags
          ' set puts its first name at row 5+1+1+0 = 7.
          CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Header, ExportItemRow, iExcelStartRow + iObjectHeaderOffset + iUnitsHeaderOffset + TagIndex, iExcelStartColumn)
          ExcelWorksheet.Cells(iExcelStartRow + iObjectHeaderOffset + iUnitsHeaderOffset + TagIndex, iExcelStartColumn).Value2 = sObjectHeader
          TagIndex += 1
        Next objtag

        'add the param data if it is a one-column object
        If (Not .ExportType = optExcelExportTypeSingle) And Not (.SourceObjectType = objtypesEnum.objtypeGSCGoal Or .SourceObjectType = objtypesEnum.objtypeGSCVariable) Then

          ' Parameter names run across the start row, one column per parameter, beginning one
          ' column right of the start column. iDataStartingRow is 1 here because the header flag
          ' is set.
          For i = 0 To objParamList.Count - 1
            sObjectHeader = GetParameterHeaderNoUnits(.SourceObjectType, objParamList(i))
            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Header, ExportItemRow, iExcelStartRow, iExcelStartColumn + iDataStartingRow + i)
            ExcelWorksheet.Cells(iExcelStartRow, iExcelStartColumn + iDataStartingRow + i).Value2 = sObjectHeader
          Next i
        End If
      End If

      If .ExcelUnits Then
        Dim sUnits As String
        For i = 0 To objParamList.Count - 1
          sUnits = objUnitsList(i)
          ' Units of "None", "N/A" or "ALL" leave their cell empty; the two empty branches exist
          ' only to skip them.
          If sUnits = "None" OrElse sUnits = "N/A" Then
          ElseIf sUnits = "ALL" Then
          Else
            Select Case .SourceObjectType
              ' For GSC exports, unit i goes on row start+i, one column past that row's value.
              ' With headers on, the value is at start column + 1, so the unit lands at start
              ' column + 2.
              Case objtypesEnum.objtypeGSCVariable, objtypesEnum.objtypeGSCGoal
                'units always in next column
                CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Units, ExportItemRow, iExcelStartRow + i, iExcelStartColumn + iDataStartingRow + 1)
                ExcelWorksheet.Cells(iExcelStartRow + i, iExcelStartColumn + iDataStartingRow + 1).Value2 = objUnitsList(i)
              Case Else
                Select Case .ExportType
                  ' For Single exports, the unit goes on the start row directly after the single
                  ' value.
                  Case optExcelExportTypeSingle
                    CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Units, ExportItemRow, iExcelStartRow, iExcelStartColumn + iDataStartingRow + 1)
                    ExcelWorksheet.Cells(iExcelStartRow, iExcelStartColumn + iDataStartingRow + 1).Value2 = objUnitsList(i)
                  ' For arrays, the units row sits just under the parameter-name row when there is
                  ' one, with each unit in the same column as its parameter.
                  Case Else
                    CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Units, ExportItemRow, iExcelStartRow + iObjectHeaderOffset, iExcelStartColumn + iDataStartingRow + i)
                    ExcelWorksheet.Cells(iExcelStartRow + iObjectHeaderOffset, iExcelStartColumn + iDataStartingRow + i).Value2 = objUnitsList(i)
                End Select
            End Select
          End If
        Next i
      End If

      Dim fConvertFactor As Single
      Dim sUnitFamily As String

      Dim bPressAbs, bTempAbs As Boolean

      ' Each pass handles one parameter: it writes one full column for non-GSC types and a single
      ' row for GSC types.
      For ObjectOutputParamIndex As Integer = 0 To objParamList.Count - 1

        ' Text-only parameters skip all unit conversion below.
        bIsString = CheckExportTextOnlyType(.SourceObjectType, objParamList(ObjectOutputParamIndex))

        If Not bIsString Then
          bPressAbs = False
          bTempAbs = False

          'the only params that have an absolute parameter are pressure and temperature
          'if it is SI, make sure we don't attempt an intrinsic unit conversion
          Select Case objUnitFamilyList(ObjectOutputParamIndex)
            ' Pressure and temperature are only flagged here and get a full conversion per value
            ' later, because their conversion takes ConvertPressure's extra absolute parameter or
            ' a dedicated ConvertTemperature call rather than one multiplier. fConvertFactor is
            ' not assigned for these two families.
            Case UnitFamilyDPSize
              bPressAbs = True
            Case UnitFamilyTSize
              bTempAbs = True
            Case UnitFamilyNONE
              fConvertFactor = 1.0F
            ' Every other family uses one multiplier from the family's base unit to the chosen
            ' units, and that multiplier is applied to each fetched value.
            Case Else
              sUnitFamily = UnitFamily(objUnitFamilyList(ObjectOutputParamIndex)).BaseUnit
              fConvertFactor = GetConversionFactor(objUnitFamilyList(ObjectOutputParamIndex), sUnitFamily, objUnitsList(ObjectOutputParamIndex))
          End Select
        End If

        'temporary fix : output from mixture for density is g/cm3 = t/m3
        If .SourceObjectType = objtypesEnum.objtypeSlurryOutput Then
          ' For slurry output, the base-to-user factor is multiplied by the Convert_To_ result for
          ' the named unit. This folds the extra scaling for these parameters into the same single
          ' multiplier.
          Select Case objParamList(ObjectOutputParamIndex)
            Case optobjSpecificGravity, optobjDensity
              fConvertFactor *= Convert_To_lbm_ft3("S.G. water")
            Case optobjKoppejansEq
              fConvertFactor *= Convert_To_lbm_ft3("kg/m3")
            Case optobjViscosity
              fConvertFactor *= Convert_To_lbm_p_sec_ft("Pa-sec")
            Case optobjVelocityMat, optobjVelocityFluid, optobjVelocitySlip, optobjVelocityDeposition, optobjVelocityTerminal, optobjVelocityHindered
              fConvertFactor *= Convert_To_FPS("meters/sec")
            Case optobjSizeMass, optobjSizeVolume
              fConvertFactor *= Convert_To_Feet("mm")
            Case Else
          End Select
        End If

        Dim StartObjTagIndex, EndObjTagIndex As Integer
        Dim ColumnCorrector As Integer

        'these items output one object per sheet.  
        'so then differing rows are objects / differing columns are parameters.
        Select Case .SourceObjectType
          ' For GSC exports the tag list and parameter list line up one-to-one, so parameter i
          ' writes only object i, which gives one row each and a single value column. For other
          ' types every object is written and ColumnCorrector moves each parameter into its own
          ' column.
          Case objtypesEnum.objtypeGSCVariable, objtypesEnum.objtypeGSCGoal
            StartObjTagIndex = ObjectOutputParamIndex
            EndObjTagIndex = ObjectOutputParamIndex
            ColumnCorrector = 0
          Case Else
            StartObjTagIndex = 0
            EndObjTagIndex = objTagList.Count - 1
            ColumnCorrector = ObjectOutputParamIndex
        End Select

        ' Worked example: a DataArrays export at row 5, column 2 with headers and units writes
        ' object k, parameter i at row 5+1+1+k and column 2+1+0+i. So the second object's third
        ' parameter lands at row 8, column 5.
        For ObjectTagIndex As Integer = StartObjTagIndex To EndObjTagIndex

          'check whether the value is a string
          sTextToWrite = ""
          If bIsString Then
            ' String values are fetched with the signed tag, the array index and the parameter,
            ' passing -1 as the last argument.
            sStringToDisplay = GetStringExcelExportValue(.SourceObjectType, objTagList.Keys(ObjectTagIndex), objTagList.Values(ObjectTagIndex), objParamList(ObjectOutputParamIndex), -1)
          Else
            ' Cost reports map the parameter's output control name to a cost type before fetching
            ' the value.
            If (.SourceObjectType = objtypesEnum.objtypeCostReportPipes) Or (.SourceObjectType = objtypesEnum.objtypeCostReportJcts) Then
              Dim InputCtrlName As String = CostReportOutputParams(objParamList(ObjectOutputParamIndex)).OutputCtrlName
              Dim iCostType As optobjCostTypeEnum
              Select Case InputCtrlName
                Case ("Material Costs")
                  iCostType = optobjCostTypeEnum.optobjCostTypeMaterial
                Case ("Installation Costs")
                  iCostType = optobjCostTypeEnum.optobjCostTypeInstallation
                Case ("Subtotal of Non-Recurring Costs")
                  ' The non-recurring subtotal is computed here as material plus installation for
                  ' this object.
                  Dim rAddedMandI = GetSingleExcelExportValue(iUnits, .SourceObjectType, objTagList.Keys(ObjectTagIndex), objTagList.Values(ObjectTagIndex), optobjCostTypeEnum.optobjCostTypeMaterial, iSubObject) + _
                    GetSingleExcelExportValue(iUnits, .SourceObjectType, objTagList.Keys(ObjectTagIndex), objTagList.Values(ObjectTagIndex), optobjCostTypeEnum.optobjCostTypeInstallation, iSubObject)
                  singleValue = rAddedMandI
                Case ("Maintenance Costs")
                  iCostType = optobjCostTypeEnum.optobjCostTypeMaintenance
                Case ("Downtime Costs")
                  iCostType = optobjCostTypeEnum.optobjCostTypeDowntime
                Case ("Operation Costs")
                  iCostType = optobjCostTypeEnum.optobjCostTypeOperation
                ' The recurring subtotal is fetched with the maintenance cost type.
                Case ("Subtotal of Recurring Costs")
                  iCostType = optobjCostTypeEnum.optobjCostTypeMaintenance
                Case ("Total Cost for Object")
                  ' The object total is computed as material plus installation plus maintenance.
                  Dim rTotalCost = GetSingleExcelExportValue(iUnits, .SourceObjectType, objTagList.Keys(ObjectTagIndex), objTagList.Values(ObjectTagIndex), optobjCostTypeEnum.optobjCostTypeMaterial, iSubObject) + _
                    GetSingleExcelExportValue(iUnits, .SourceObjectType, objTagList.Keys(ObjectTagIndex), objTagList.Values(ObjectTagIndex), optobjCostTypeEnum.optobjCostTypeInstallation, iSubObject) + _
                    GetSingleExcelExportValue(iUnits, .SourceObjectType, objTagList.Keys(ObjectTagIndex), objTagList.Values(ObjectTagIndex), optobjCostTypeEnum.optobjCostTypeMaintenance, iSubObject)
                  singleValue = rTotalCost
                Case ("Total Flow Volume")
                  iCostType = optobjCostTypeEnum.optobjCostTypeFlowVolume
                Case ("Inner Surface Area")
                  iCostType = optobjCostTypeEnum.optobjCostTypeInnerSurface
                Case ("Total Pipe Weight")
                  iCostType = optobjCostTypeEnum.optobjCostTypePipeWeight
                Case ("Total Pipe and Fluid Weight")
                  iCostType = optobjCostTypeEnum.optobjCostTypePipeFluidWeight
              End Select
              'now extract the value
              Select Case CostReportOutputParams(objParamList(ObjectOutputParamIndex)).OutputCtrlName
                ' The two summed rows skip the fetch below so their computed totals are not
                ' overwritten.
                Case ("Subtotal of Non-Recurring Costs"), ("Total Cost for Object")
                  'do nothing
                Case Else
                  singleValue = GetSingleExcelExportValue(iUnits, .SourceObjectType, objTagList.Keys(ObjectTagIndex), objTagList.Values(ObjectTagIndex), iCostType, iSubObject)
              End Select
            Else
              singleValue = GetSingleExcelExportValue(iUnits, .SourceObjectType, objTagList.Keys(ObjectTagIndex), objTagList.Values(ObjectTagIndex), objParamList(ObjectOutputParamIndex), iSubObject)
            End If

            ' Values above the threshold returned by GetSpecialOutputFlags(0, True) are real
            ' numbers and get converted. Values at or below it are flag codes;
            ' GetSpecialOutputText turns them into text, which is then written in place of the
            ' number.
            If singleValue > GetSpecialOutputFlags(0, True) Then
              'check to see if it is a pressure/temperature, in which case we need to apply absolute pressure parameter
              If bPressAbs Then
                ' For gauge user units, ambient pressure from SystemData is passed as the absolute
                ' parameter; for absolute units, 0 is passed.
                If Not IsPressAbsolute(objUnitsList(ObjectOutputParamIndex)) Then
                  fAbsParam = SystemData.PAmbientPSIA
                Else
                  fAbsParam = 0.0F
                End If
                singleValue = ConvertPressure(singleValue, "", objUnitsList(ObjectOutputParamIndex), fAbsParam)
              ElseIf bTempAbs Then
                singleValue = ConvertTemperature(singleValue, "", objUnitsList(ObjectOutputParamIndex))
              Else
                singleValue *= fConvertFactor
              End If
            Else
              sTextToWrite = GetSpecialOutputText(singleValue)
            End If
          End If

          ' The data row is offset only by header rows, and the data column is offset by the name
          ' column. ObjectTagIndex and ColumnCorrector are added to these per cell.
          iExcelRow = iExcelStartRow + iObjectHeaderOffset + iUnitsHeaderOffset
          iExcelCol = iExcelStartColumn + iDataStartingRow + iDataStartingColumn

          'now write value
          If sTextToWrite.Length > 0 Then
            ' Write order is: flag text first, then string parameters, then numeric values. A cell
            ' gets exactly one of the three.
            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, iExcelRow + ObjectTagIndex, iExcelCol + ColumnCorrector)
            ExcelWorksheet.Cells(iExcelRow + ObjectTagIndex, iExcelCol + ColumnCorrector).Value2 = sTextToWrite
          ElseIf bIsString Then
            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, iExcelRow + ObjectTagIndex, iExcelCol + ColumnCorrector)
            ExcelWorksheet.Cells(iExcelRow + ObjectTagIndex, iExcelCol + ColumnCorrector).Value2 = sStringToDisplay
          Else
            'if numeric
            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, iExcelRow + ObjectTagIndex, iExcelCol + ColumnCorrector)
            ExcelWorksheet.Cells(iExcelRow + ObjectTagIndex, iExcelCol + ColumnCorrector).Value2 = singleValue
          End If
          ' The number format is applied to every data cell, including cells that received text.
          ExcelWorksheet.Cells(iExcelRow + ObjectTagIndex, iExcelCol + ColumnCorrector).NumberFormat = EXCELNUMBERFORMAT

          If .ExcelComments Then
            'if it was done from the object's dlg, then the object number wont be 1
            'so we can use the unitdata.tag, but we need the index for gscvariable
            Dim TagIndex1 As Integer = objTagList.Values(ObjectTagIndex)
            ' The comment text is rebuilt for each cell from the object's array index, following
            ' the same naming rules as the headers. It ends with the parameter or goal text so
            ' each comment identifies both the object and the quantity.
            Select Case .SourceObjectType
              Case objtypesEnum.objtypePipe, objtypesEnum.objtypePipeInternal, _
                objtypesEnum.objtypeSlurryOutput, objtypesEnum.objtypePipeHTOutput, objtypesEnum.objtypeSizingSizingTable, _
                objtypesEnum.objtypeCostReportPipes
                sCommentText = PipeObj(TagIndex1).NumberAndName(True, FROMEXCEL, False)
              Case objtypesEnum.objtypeGSCGoal
                Dim iCategory As Integer = GSCManager.GoalObj(TagIndex1).ObjectType
                Select Case iCategory
                  Case GSCGroup
                    ' Unlike the header, a group goal comment appends the goal text here, using
                    ' the category returned by GetGroupType when that category is 0 or more.
                    sCommentText = "Group Max/Min : " & GSCManager.GoalObj(TagIndex1).Object1Tag
                    'get the group name, and then get the special one
                    Dim iGroupIndex As Integer = WkspGroups.GetGroupNameIndex(GSCManager.GoalObj(TagIndex1).Object1Tag, CGroup.grouptypeEnum.grouptypeGeneral)
                    Dim iGroupType As Integer = GetGroupType(iGroupIndex, True)  'this will give a group index
                    If iGroupType >= 0 Then
                      sCommentText = sCommentText & " " & GetGSCGoalText(iGroupType, GSCManager.GoalObj(TagIndex1).ParameterType)
                    End If
                  ' Global goal comments append goal text using the goal's own object type as the
                  ' category.
                  Case GSCGlobal
                    sCommentText = "Group Sum : " & GSCManager.GoalObj(TagIndex1).Object1Tag
                    sCommentText = sCommentText & " " & GetGSCGoalText(iCategory, GSCManager.GoalObj(TagIndex1).ParameterType)
                  Case GSCPipe
                    Dim PipeIndex As Integer = PipeIndexFromTag(CType(GSCManager.GoalObj(TagIndex1).Object1Tag, Integer))
                    sCommentText = PipeObj(PipeIndex).NumberAndName(True, FROMEXCEL, False)
                    ' The differential second object is resolved through the pipe table, exactly
                    ' as in the header.
                    If GSCManager.GoalObj(TagIndex1).Differential And (GSCManager.GoalObj(TagIndex1).Object2Tag <> "None") Then
                      Dim JctIndex As Integer = CType(GSCManager.GoalObj(TagIndex1).Object2Tag, Integer)
                      Dim sJctName As String = PipeObj(PipeIndexFromTag(JctIndex)).NumberAndName(True, FROMEXCEL, False)
                      sCommentText = sCommentText & " : " & sJctName
                    End If
                    sCommentText = sCommentText & " " & GetGSCGoalText(iCategory, GSCManager.GoalObj(TagIndex1).ParameterType)
                  Case Is > 0 'a regular flow junction, tank junction, or hex junction
                    Dim JctIndex As Integer = JctIndexFromTag(CType(GSCManager.GoalObj(TagIndex1).Object1Tag, Integer))
                    sCommentText = JctObj(JctIndex).NumberAndName(True, FROMEXCEL, False)
                    sCommentText = sCommentText & " " & GetGSCGoalText(iCategory, GSCManager.GoalObj(TagIndex1).ParameterType)
                End Select
              Case objtypesEnum.objtypeGSCVariable
                Select Case GSCManager.VariableObj(TagIndex1).ObjectType
                  Case GSCPipe
                    Dim PipeIndex As Integer = PipeIndexFromTag(GSCManager.VariableObj(TagIndex1).ObjectTag)
                    sCommentText = PipeObj(PipeIndex).NumberAndName(True, FROMEXCEL, False)
                  Case Is > 0 'a regular flow junction, tank junction, or hex junction
                    Dim JctIndex As Integer = JctIndexFromTag(GSCManager.VariableObj(TagIndex1).ObjectTag)
                    sCommentText = JctObj(JctIndex).NumberAndName(True, FROMEXCEL, False)
                End Select
                ' Variable comments always end with the variable text, whichever owning object was
                ' named.
                sCommentText = sCommentText & " " & GetGSCVarText(GSCManager.VariableObj(TagIndex1).ObjectType, GSCManager.VariableObj(TagIndex1).ParameterType)
              Case Else
                sCommentText = JctObj(TagIndex1).NumberAndName(True, FROMEXCEL, False)
                ' The valve pipe-number rule matches the header: the sign of the item's ObjectTag
                ' picks PipeNumber(3) when negative and PipeNumber(2) otherwise.
                If .SourceObjectType = objtypesEnum.objtypeValveSummary And JctObj(TagIndex1).JctType = JctTypeValve Then
                  If .ObjectTag < 0 Then
                    sPipeNumberPart = " " & AddBrackets("P" & ToSTR(Math.Abs(JctObj(TagIndex1).PipeNumber(3))), False)
                  Else
                    sPipeNumberPart = " " & AddBrackets("P" & ToSTR(Math.Abs(JctObj(TagIndex1).PipeNumber(2))), False)
                  End If
                Else
                  sPipeNumberPart = ""
                End If
                sCommentText = JctObj(TagIndex1).NumberAndName(True, FROMEXCEL, False) & sPipeNumberPart
                sCommentText &= " " & GetParameterHeaderNoUnits(.SourceObjectType, objParamList(ObjectOutputParamIndex))
            End Select
            ' ProcessComments receives the same cell the value was written to, together with the
            ' comment text and this parameter's units.
            ProcessComments(ExcelWorksheet, ExportItemRow, iExcelRow + ObjectTagIndex, iExcelCol + ColumnCorrector, sCommentText, objUnitsList(ObjectOutputParamIndex))
          End If
        Next ObjectTagIndex
      Next ObjectOutputParamIndex
    End With
  End Sub
#End Region

End Class
