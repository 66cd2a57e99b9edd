' Fills two output grids that list, for each pipe and each junction, the database description of
' every cost type it uses, and provides the lookup tables that decide which optimization labels,
' cost units, variables and goals apply to a given object. The two display routines work the same
' way. The first qualifying object fixes the column headers. The grid is then cut back to its
' header row and resized, and the routine stops early when there are no cost columns or the active
' cost category is not monetary. Each visible object then becomes one tab-separated row, in the
' order given by the caller's index array. After all rows are added, the header texts and
' alignments are written and the grid is sized. All routines read shared module state: the PipeObj
' and JctObj arrays (used from index 1 up to MaxPipeIndex or MaxJctIndex), LanguageObj and the
' FORMOutput grids.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports Northwoods.Go
Partial Module Optimization

    ''' <summary>
    ''' The caller's array maps each output position to an index into PipeObj, so rows appear in the
    ''' order it gives. The column layout comes from the first pipe whose OptimizeFlag is 2 or more,
    ''' and every pipe's descriptions are then looked up by those same cost-type values.
    ''' </summary>
    Friend Sub DisplayPipeDBSources(ByRef PipeIndexFromRow() As Integer)

        'This sub displays the database costtypes used for each pipeobject 

        Dim pipeIndex As Integer
        Dim Row As Integer
        Dim RowText, DBDesc As String
        Dim I, costtypeindex() As Integer
        Dim HeadRow() As objtypesEnum
        Dim AddlLossText As Boolean
        Dim CostTypeEnumObj As optobjCostTypeEnum
        Dim HeadText() As String

        ' Errors are suppressed only in EXE_Mode; in any other mode an error propagates to the
        ' caller.
        If EXE_Mode Then
            On Error Resume Next
        End If

        'Find out if any of cost sources are for addlosses
        AddlLossText = False
        ' One pipe with at least one add-loss cost amount is enough to switch on the fittings
        ' columns for every pipe in the grid.
        For pipeIndex = 1 To MaxPipeIndex
            If PipeObj(pipeIndex).NumCostTypeAmounts(objtypesEnum.objtypeAddLoss) > 0 Then
                AddlLossText = True
                Exit For
            End If
        Next

        'Setup the column groups and determine number of codes
        Dim TotalLabelCols As Integer
        ' A value of 1 means label columns 0 and 1 (number and name), so cost columns start at
        ' index 2 and the grid has 2 + NumPipeCodes columns.
        TotalLabelCols = 1
        Dim NumPipeCodes As Integer = 0
        Dim NumAddLossCodes As Integer = 0
        For pipeIndex = 1 To MaxPipeIndex
            Dim PipeValue As CPipe
            ' Only the first qualifying pipe shapes the layout (see the Exit For below). If no
            ' pipe qualifies, NumPipeCodes stays 0, the grid is reset to two columns and the
            ' routine exits.
            If PipeObj(pipeIndex).OptimizeFlag >= 2 Then
                PipeValue = PipeObj(pipeIndex)
                NumPipeCodes = 0
                ' Cost types set to None or Operation are not counted toward the column total.
                For I = 1 To PipeValue.NumCostTypeAmounts(objtypesEnum.objtypePipe)
                    If PipeValue.CostType(I) = optobjCostTypeEnum.optobjCostTypeNone OrElse PipeValue.CostType(I) = optobjCostTypeEnum.optobjCostTypeOperation Then Continue For
                    NumPipeCodes = NumPipeCodes + 1
                Next

                If AddlLossText Then
                    ' Worked example: 3 counted cost types with fittings enabled give
                    ' NumAddLossCodes = 4 and NumPipeCodes = 6. Pipe columns then sit at 1 to 3,
                    ' and fittings columns sit at CodePos + 4 - 1, which is 4 to 6.
                    NumAddLossCodes = NumPipeCodes + 1
                    NumPipeCodes = 2 * NumPipeCodes
                End If

                'Setup the header rows
                ReDim HeadText(NumPipeCodes)
                ' The arrays are used from index 1 and index 0 stays unused. They are sized to the
                ' doubled count, so there is room for the fittings half.
                ReDim HeadRow(NumPipeCodes)
                ReDim costtypeindex(NumPipeCodes)
                Dim CodePos As Integer = 0
                For I = 1 To PipeValue.NumCostTypeAmounts(objtypesEnum.objtypePipe)
                    ' This loop has to skip exactly the same cost types as the counting loop
                    ' above. Otherwise CodePos would run past the bounds of the arrays just sized.
                    CostTypeEnumObj = PipeValue.CostType(I)
                    If CostTypeEnumObj = optobjCostTypeEnum.optobjCostTypeOperation OrElse CostTypeEnumObj = optobjCostTypeEnum.optobjCostTypeNone Then Continue For 'skip this cost type
                    CodePos = CodePos + 1
                    HeadText(CodePos) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") & _
                        vbNewLine & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, GetObjectiveCostTypeName(CostTypeEnumObj, False), "", "", "", "")
                    HeadRow(CodePos) = objtypesEnum.objtypePipe
                    ' The stored value is the cost-type enum value, not the loop position I. The
                    ' row loop below uses it to index each pipe's description arrays.
                    costtypeindex(CodePos) = CostTypeEnumObj
                    If AddlLossText Then
                        HeadText(CodePos + NumAddLossCodes - 1) = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Fittings", "", "", "", "") & _
                            vbNewLine & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, GetObjectiveCostTypeName(CostTypeEnumObj, False), "", "", "", "")
                        HeadRow(CodePos + NumAddLossCodes - 1) = objtypesEnum.objtypeAddLoss
                        costtypeindex(CodePos + NumAddLossCodes - 1) = CostTypeEnumObj
                    End If
                Next
                Exit For
            End If
        Next


        'Setup the pipe grid.
        With FORMOutput.GRD_PipeDBSource
            ' The grid is reset to the header row before any early exit. A skipped display
            ' therefore leaves no rows from an earlier run.
            .Rows = 1
            .Cols = TotalLabelCols + 1 + NumPipeCodes
        End With

        If NumPipeCodes = 0 Then Exit Sub

        ' The monetary check depends on whether automated sizing is in use anywhere. If it is, the
        ' optimization objective category decides; if not, the cost settings data type decides.
        ' Any non-monetary result leaves the empty grid and stops.
        If IsAutomatedSizingUsedAny() = True And OptimizationData.ObjectiveCategory <> optobjCategoryEnum.optobjCatMonetary Then
            Exit Sub
        ElseIf IsAutomatedSizingUsedAny() = False And CostSettings.CostDataType <> optobjCategoryEnum.optobjCatMonetary Then
            Exit Sub
        End If

        'Initialize the grid
        With FORMOutput.GRD_PipeDBSource
            .Dock = DockStyle.Fill
            .InitRENVEVIAGrid(FORMOutput.Name, True)
        End With

        'Add the text for each pipe
        Dim thispipe As CPipe
        For pipeIndex = 1 To MaxPipeIndex
            ' Row holds a PipeObj index taken from the mapping, not a grid row number.
            Row = PipeIndexFromRow(pipeIndex)
            thispipe = PipeObj(Row)
            ' Hidden pipes are skipped, so the grid can end up with fewer data rows than
            ' MaxPipeIndex.
            If thispipe.ShowInOutput = False Then Continue For
            ' The pattern "###0" prints the number with no grouping or padding, so pipe 12 becomes
            ' "12". Special condition 1 then prefixes the trimmed closed-junction symbol from the
            ' workspace preferences.
            RowText = Format(thispipe.Number, "###0")
            If thispipe.SpecialCondition = 1 Then RowText = WorkspacePref.ClosedJctSymbol.ToString.Trim & RowText
            RowText = RowText & vbTab & thispipe.Name

            ' Each field is preceded by a tab, so the Nth cost field lands in column
            ' TotalLabelCols + N, which matches the headers written later. HeadRow decides whether
            ' the pipe description array or the add-loss description array is read for that
            ' column.
            For I = 1 To NumPipeCodes
                Select Case HeadRow(I)
                    Case objtypesEnum.objtypePipe
                        DBDesc = thispipe.CostTypeDBDesc(costtypeindex(I))
                    Case objtypesEnum.objtypeAddLoss
                        DBDesc = thispipe.AddLossCostTypeDBDesc(costtypeindex(I))
                End Select
                ' A description of "None" leaves the cell empty. The tab is still appended so that
                ' later fields stay in their columns.
                If DBDesc <> "None" Then
                    RowText = RowText & vbTab & DBDesc
                Else
                    RowText = RowText & vbTab
                End If
            Next
            With FORMOutput.GRD_PipeDBSource
                .AddItem(RowText)
                ' The newly added row is always the last one, so Rows - 1 addresses it.
                .InitCellDataStructForRow(.Rows - 1)
            End With
        Next
        With FORMOutput.GRD_PipeDBSource
            ' The tag marks this grid as the pipe database-source grid for code that reads
            ' FORMOutput grid tags.
            .Tag = FORMOutput.GridTagPipeDatabaseSource
            'Add the group and pipes headers
            .set_TextMatrix(0, 0, LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", ""))
            SetGridColAlignment(FORMOutput.GRD_PipeDBSource, TextAlignEnum.CenterBottom, 0, 1, TextAlignEnum.CenterCenter)
            .set_TextMatrix(0, 1, LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Name", "", "", "", ""))
            SetGridColAlignment(FORMOutput.GRD_PipeDBSource, TextAlignEnum.LeftBottom, 1, 1, TextAlignEnum.CenterCenter)
            For I = 1 To NumPipeCodes
                .set_TextMatrix(0, TotalLabelCols + I, HeadText(I))
                SetGridColAlignment(FORMOutput.GRD_PipeDBSource, TextAlignEnum.LeftBottom, TotalLabelCols + I, 1, TextAlignEnum.CenterTop)
            Next

            SizeGridGeneric(FORMOutput.GRD_PipeDBSource, 10, 0, False, False)

            ' This clears the current cell and scrolls the view back to the first data row and
            ' first scrollable column.
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1
        End With

    End Sub

    ''' <summary>
    ''' Works like the pipe routine, with these differences. The template is the first junction at
    ''' the ReportCost level or higher. Every cost type it holds becomes a column, with no filter. A
    ''' third label column shows the junction type. Descriptions are read by position rather than by
    ''' cost-type value.
    ''' </summary>
    Friend Sub DisplayJctDBSources(ByRef JctIndexFromRow() As Integer)

        'This sub displays the database costtypes used for each jctobject 
        Dim JctIndex As Integer
        Dim Row As Integer
        Dim RowText, DBDesc As String
        ' The count starts at 0, so when no junction qualifies the grid gets three columns and the
        ' routine exits before any rows are added.
        Dim NumJctCostTypes As Integer = 0
        Dim CostTypeEnumObj As optobjCostTypeEnum
        Dim HeadText() As String
        Dim TotalLabelCols As Integer
        Dim I As Integer

        ' As in the pipe routine, errors are suppressed only in EXE_Mode.
        If EXE_Mode Then
            On Error Resume Next
        End If

        'Setup the column groups and determine number of codes

        For JctIndex = 1 To MaxJctIndex
            With JctObj(JctIndex)
                If .JctOptimizationLevel >= optimizationLevelEnum.OptimizationLevel_ReportCost Then
                    ' Unlike the pipe grid, no cost types are skipped here, so a template with 4
                    ' cost amounts yields 4 cost columns.
                    NumJctCostTypes = .NumCostTypeAmounts
                    ReDim HeadText(NumJctCostTypes)
                    For I = 1 To NumJctCostTypes
                        CostTypeEnumObj = .CostType(I)
                        HeadText(I) = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, GetObjectiveCostTypeName(CostTypeEnumObj, False), "", "", "", "")
                    Next
                    Exit For
                End If
            End With
        Next

        ' A value of 2 covers the number, name and type columns (0 to 2), so cost columns start at
        ' 3. With 2 cost types the grid has 5 columns.
        TotalLabelCols = 2

        'Setup the Jct grid.
        With FORMOutput.GRD_JunctionDBSource
            .Rows = 1
            .Cols = TotalLabelCols + 1 + NumJctCostTypes
        End With

        If NumJctCostTypes = 0 Then Exit Sub

        If IsAutomatedSizingUsedAny() = True And OptimizationData.ObjectiveCategory <> optobjCategoryEnum.optobjCatMonetary Then
            Exit Sub
        ElseIf IsAutomatedSizingUsedAny() = False And CostSettings.CostDataType <> optobjCategoryEnum.optobjCatMonetary Then
            Exit Sub
        End If

        'Initialize the grid
        With FORMOutput.GRD_JunctionDBSource
            .Dock = DockStyle.Fill
            .InitRENVEVIAGrid(FORMOutput.Name, True)
        End With

        'Add the text for each Jct
        For JctIndex = 1 To MaxJctIndex
            ' Row is a JctObj index taken from the caller's ordering array.
            Row = JctIndexFromRow(JctIndex)
            With JctObj(Row)
                If .ShowInOutput = False Then Continue For
                RowText = Format(.Number, "###0")
                ' Both special conditions 1 and 2 get the closed symbol prefix, whereas the pipe
                ' grid checks only condition 1.
                If .SpecialCondition = 1 Or .SpecialCondition = 2 Then RowText = WorkspacePref.ClosedJctSymbol.ToString.Trim & RowText
                ' The type column shows the translated text for the junction's type, looked up
                ' through JunctionTypeText.
                RowText = RowText & vbTab & .Name & vbTab & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, JunctionTypeText(.JctType), "", "", "", "")

                For I = 1 To NumJctCostTypes
                    DBDesc = .CostTypeDBDesc(I)
                    If DBDesc <> "None" Then
                        RowText = RowText & vbTab & DBDesc
                    Else
                        RowText = RowText & vbTab
                    End If
                Next
                With FORMOutput.GRD_JunctionDBSource
                    .AddItem(RowText)
                    ' The appended row is last, so Rows - 1 addresses it for cell-data
                    ' initialisation.
                    .InitCellDataStructForRow(.Rows - 1)
                End With
            End With
        Next

        With FORMOutput.GRD_JunctionDBSource
            ' The tag identifies this grid as the junction database-source grid.
            .Tag = FORMOutput.GridTagJctDatabaseSource
            'Add the group and Jcts headers
            .set_TextMatrix(0, 0, LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Jct", "", "", "", ""))
            SetGridColAlignment(FORMOutput.GRD_JunctionDBSource, TextAlignEnum.CenterBottom, 0, 1, TextAlignEnum.CenterCenter)
            .set_TextMatrix(0, 1, LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Name", "", "", "", ""))
            SetGridColAlignment(FORMOutput.GRD_JunctionDBSource, TextAlignEnum.LeftBottom, 1, 1, TextAlignEnum.CenterTop)
            .set_TextMatrix(0, 2, LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Type", "", "", "", ""))
            SetGridColAlignment(FORMOutput.GRD_JunctionDBSource, TextAlignEnum.LeftBottom, 2, 1, TextAlignEnum.CenterTop)
            For I = 1 To NumJctCostTypes
                .set_TextMatrix(0, TotalLabelCols + I, HeadText(I))
                SetGridColAlignment(FORMOutput.GRD_JunctionDBSource, TextAlignEnum.LeftBottom, TotalLabelCols + I, 1, TextAlignEnum.CenterTop)
            Next

            SizeGridGeneric(FORMOutput.GRD_JunctionDBSource, 10, 0, False, False)

            ' This clears the current cell and scrolls back to the first data row and column, as
            ' in the pipe grid.
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1
        End With
    End Sub

    ''' <summary>
    ''' Returns a fixed English label for each optimization level. Any value outside the listed
    ''' levels gives "N/A".
    ''' </summary>
    Friend Function GetOptimizationLevelText(ByRef LocalLevel As Integer) As String

        Select Case LocalLevel
            Case optimizationLevelEnum.OptimizationLevel_NotOptimized
                GetOptimizationLevelText = "None"
            Case optimizationLevelEnum.OptimizationLevel_DependentDesign
                GetOptimizationLevelText = "Dependent Design Case"
            Case optimizationLevelEnum.OptimizationLevel_ReportCost
                GetOptimizationLevelText = "Cost Report Only"
            Case optimizationLevelEnum.OptimizationLevel_CostUsedInSizing
                GetOptimizationLevelText = "Cost Used In Sizing"
            Case optimizationLevelEnum.OptimizationLevel_ContinuousSizing
                GetOptimizationLevelText = "Continous Sizing"
            Case optimizationLevelEnum.OptimizationLevel_DiscreteSizing
                GetOptimizationLevelText = "Discrete Sizing"
            Case Else
                GetOptimizationLevelText = "N/A"
        End Select

    End Function
    ''' <summary>
    ''' Returns True as soon as some pipe refers to the range set by name and is discrete or
    ''' dependent. Pipes with any other sizing mode do not count. If there are no pipes or no match,
    ''' the result stays False.
    ''' </summary>
    Friend Function IsRangeSetBeingUsed(ByRef rangeSetIndex As Integer) As Boolean
        'if any pipe reference this set then return true
        If EXE_Mode Then
            On Error Resume Next
        End If

        IsRangeSetBeingUsed = False
        For pipeIndex As Integer = 1 To MaxPipeIndex
            ' Matching is done on the name string, not on the set index.
            If PipeObj(pipeIndex).PipeSizeRangeName = PipeSizeRange(rangeSetIndex).Name And PipeObj(pipeIndex).IsPipeDiscreteOrDependent Then
                IsRangeSetBeingUsed = True
                Exit Function
            End If
        Next
    End Function
    ''' <summary>
    ''' Decision table for the units a cost may be expressed in. Material and installation costs
    ''' accept length or weight for pipes. For junctions they accept item or diameter, or item or
    ''' power for junction type 17. For add-losses they accept item or diameter. Maintenance accepts
    ''' only time for all three. Any other cost type or object type returns False.
    ''' </summary>
    Friend Function IsValidObjCost(ByRef ObjType As objtypesEnum, ByRef costPerType As costperEnum, ByRef optobjCost As optobjCostTypeEnum, Optional ByRef JctType As Integer = 0) As Boolean

        'This function returns true if combo is a valid choice.
        IsValidObjCost = False
        Select Case ObjType
            Case objtypesEnum.objtypePipe
                Select Case optobjCost
                    Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation
                        If costPerType = costperEnum.costperLength Then
                            IsValidObjCost = True
                        ElseIf costPerType = costperEnum.costperWeight Then
                            IsValidObjCost = True
                        End If
                    Case optobjCostTypeEnum.optobjCostTypeMaintenance
                        If costPerType = costperEnum.costperTime Then
                            IsValidObjCost = True
                        End If
                End Select
            Case objtypesEnum.objtypeJct
                Select Case optobjCost
                    Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation
                        Select Case JctType
                            ' Junction type 17 accepts power units in place of diameter units;
                            ' every other type falls to the Case Else branch.
                            Case 17
                                If costPerType = costperEnum.costperPower Then
                                    IsValidObjCost = True
                                ElseIf costPerType = costperEnum.costperItem Then
                                    IsValidObjCost = True
                                End If
                            Case Else
                                If costPerType = costperEnum.costperItem Then
                                    IsValidObjCost = True
                                ElseIf costPerType = costperEnum.costperDiameter Then
                                    IsValidObjCost = True
                                End If
                        End Select
                    Case optobjCostTypeEnum.optobjCostTypeMaintenance
                        If costPerType = costperEnum.costperTime Then
                            IsValidObjCost = True
                        End If
                End Select

            ' Add-loss costs follow the same rules as junctions that are not type 17.
            Case objtypesEnum.objtypeAddLoss
                Select Case optobjCost
                    Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation
                        If costPerType = costperEnum.costperItem Then
                            IsValidObjCost = True
                        ElseIf costPerType = costperEnum.costperDiameter Then
                            IsValidObjCost = True
                        End If
                    Case optobjCostTypeEnum.optobjCostTypeMaintenance
                        If costPerType = costperEnum.costperTime Then
                            IsValidObjCost = True
                        End If
                End Select
        End Select

    End Function

    ''' <summary>
    ''' Table of which variable indices each junction type allows. The function starts at False, so
    ''' an unlisted junction type or index returns False. Some entries are allowed only while
    ''' ComplexityLevel is below 100.
    ''' </summary>
    Friend Function IsValidVariableForApp(ByRef JunctionType As JunctionTypeEnum, ByRef VarIndex As Integer) As Boolean

        'This functions checks if VarIndex is available for use in the junction type

        IsValidVariableForApp = False
        Select Case JunctionType
            ' This matches junction type value 0 directly, not a named enum member.
            Case Is = 0
                Select Case VarIndex
                    Case 0, 1, 2
                        IsValidVariableForApp = True
                    Case 3
                        ' Index 3 is allowed here only while ComplexityLevel is below 100; at 100
                        ' or above it returns False.
                        If ComplexityLevel < 100 Then IsValidVariableForApp = True
                End Select
            Case Is = JunctionTypeEnum.BRANCH
                Select Case VarIndex
                    Case 0
                        ' For branches the only index, 0, is itself gated by ComplexityLevel, so
                        ' at level 100 or above no variable is valid for this type.
                        If ComplexityLevel < 100 Then IsValidVariableForApp = True
                End Select
            Case Is = JunctionTypeEnum.CHECK_VALVE
                Select Case VarIndex
                    Case 0, 1
                        IsValidVariableForApp = True
                End Select
            Case Is = JunctionTypeEnum.CONTROL_VALVE
                Select Case VarIndex
                    Case 0
                        IsValidVariableForApp = True
                End Select
            Case Is = JunctionTypeEnum.FLOW_KNOWN
                Select Case VarIndex
                    Case 0, 2
                        IsValidVariableForApp = True
                End Select
            Case Is = JunctionTypeEnum.GENCOMP
                Select Case VarIndex
                    Case 0, 1
                        IsValidVariableForApp = True
                End Select
            Case Is = JunctionTypeEnum.HEAT_EXCH
                Select Case VarIndex
                    Case 0
                        IsValidVariableForApp = True
                    Case 1, 2, 3, 4, 5, 6, 7, 8
                        ' For heat exchangers index 0 is always valid, while indices 1 to 8 need
                        ' ComplexityLevel below 100.
                        If ComplexityLevel < 100 Then IsValidVariableForApp = True
                End Select
            Case Is = JunctionTypeEnum.ORIFICE
                Select Case VarIndex
                    Case 0, 1, 3, 4
                        IsValidVariableForApp = True
                End Select
            Case Is = JunctionTypeEnum.PRESSURE_KNOWN
                Select Case VarIndex
                    Case 0, 2
                        IsValidVariableForApp = True
                End Select
            Case Is = JunctionTypeEnum.PUMP
                Select Case VarIndex
                    Case 0, 1, 2, 3, 5
                        IsValidVariableForApp = True
                End Select
            Case Is = JunctionTypeEnum.RELIEF_VALVE
                Select Case VarIndex
                    Case 0, 1
                        IsValidVariableForApp = True
                End Select
            Case Is = JunctionTypeEnum.TANK
                Select Case VarIndex
                    ' Tanks do not allow index 0, unlike most other types. Index 1 is always
                    ' valid, and index 2 depends on ComplexityLevel.
                    Case 1
                        IsValidVariableForApp = True
                    Case 2
                        If ComplexityLevel < 100 Then IsValidVariableForApp = True
                End Select
            Case Is = JunctionTypeEnum.SCREEN_LOSS
                Select Case VarIndex
                    Case 0, 1, 2
                        IsValidVariableForApp = True
                End Select
            Case Is = JunctionTypeEnum.SPRAY
                Select Case VarIndex
                    Case 0, 3, 5
                        IsValidVariableForApp = True
                End Select
            Case Is = JunctionTypeEnum.THREE_WAY_VALVE
                Select Case VarIndex
                    Case 0
                        IsValidVariableForApp = True
                End Select
            Case Is = JunctionTypeEnum.VALVE
                Select Case VarIndex
                    Case 0, 2, 3
                        IsValidVariableForApp = True
                End Select
            Case Is = JunctionTypeEnum.VENTURI
                Select Case VarIndex
                    Case 0, 1
                        IsValidVariableForApp = True
                End Select
        End Select

    End Function

    ''' <summary>
    ''' Same table pattern as the variable check, but keyed on raw integer object codes, including
    ''' -1 and 0, instead of enum members. Codes not listed, and indices not listed for a code,
    ''' return False.
    ''' </summary>
    Friend Function IsValidGoalForApp_Arrow(ByVal ObjType As Integer, ByVal GoalIndex As Integer) As Boolean

        'This functions checks if GoalIndex is available for use in the pipe type or junction type
        IsValidGoalForApp_Arrow = False
        Select Case ObjType
            Case Is = -1
                Select Case GoalIndex
                    Case 0, 1, 2, 4
                        IsValidGoalForApp_Arrow = True
                End Select
            Case Is = 0
                Select Case GoalIndex
                    Case 0, 1, 2, 3, 4, 5, 6, 9, 10, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27
                        IsValidGoalForApp_Arrow = True
                End Select
            ' These nine codes share one goal list: indices 1 to 4.
            Case 5, 6, 8, 10, 12, 13, 14, 20, 21
                Select Case GoalIndex
                    Case 1, 2, 3, 4
                        IsValidGoalForApp_Arrow = True
                End Select
            Case 1
                Select Case GoalIndex
                    Case 1, 2, 3, 6
                        IsValidGoalForApp_Arrow = True
                End Select
            Case 9
                Select Case GoalIndex
                    Case 1, 2, 3, 6, 8, 9, 10, 11
                        IsValidGoalForApp_Arrow = True
                End Select
            Case 11
                Select Case GoalIndex
                    Case 0
                        IsValidGoalForApp_Arrow = True
                End Select
            Case 3
                Select Case GoalIndex
                    Case 0, 1
                        IsValidGoalForApp_Arrow = True
                End Select
            Case 15
                Select Case GoalIndex
                    Case 0, 2, 3, 4, 5
                        IsValidGoalForApp_Arrow = True
                End Select
            Case 4
                Select Case GoalIndex
                    Case 1
                        IsValidGoalForApp_Arrow = True
                End Select
            Case 17
                Select Case GoalIndex
                    Case 1, 2, 3, 6, 7, 8, 9, 13
                        IsValidGoalForApp_Arrow = True
                End Select
            Case 2
                Select Case GoalIndex
                    Case 1
                        IsValidGoalForApp_Arrow = True
                End Select
            Case 16
                Select Case GoalIndex
                    Case 1
                        IsValidGoalForApp_Arrow = True
                End Select
            ' Codes 7 and 27 accept the same goal indices (0, 1 and 4).
            Case 7
                Select Case GoalIndex
                    Case 0, 1, 4
                        IsValidGoalForApp_Arrow = True
                End Select
            Case 27
                Select Case GoalIndex
                    Case 0, 1, 4
                        IsValidGoalForApp_Arrow = True
                End Select
        End Select

    End Function
End Module
