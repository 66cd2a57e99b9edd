' Turns pipe input properties into the display strings of an output table, one string per row of
' TempStrArray. GetPipeInputVars picks a row range from Index and a branch from the numeric
' InputType code. For each row it resolves a pipe through GetPipeIndexOrValueFromOutFile before
' reading fields of PipeObj. Size and material-type columns can instead come from an optimisation
' table: MSOptPipeOutput items go to GetPipeOptInputVars, which fills a scratch array that each
' row then indexes by pipe number and scenario. The caller must size TempStrArray to hold the
' highest row reached, and rows whose pipe cannot be resolved usually get the text from
' GetSpecialOutputTextNA.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System
Imports System.Math
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports AFT

Partial Module SolveMod

    ''' <summary>
    ''' Fills TempStrArray from StartRow to AdvanceCount for the column named by InputType and
    ''' returns nothing else; the other ByRef arguments are only read. TimeStep is ByVal, so the
    ''' reassignments below stay local. An InputType code that no Case handles writes nothing, and
    ''' DataType 1 or 2 changes which source the sizing cases read.
    ''' </summary>
    Friend Sub GetPipeInputVars(ByRef TempStrArray() As String, ByRef InputType As Integer, ByRef Index As Integer, Optional ByRef DataType As Integer = 0, Optional ByVal TimeStep As Integer = -1)

        ' CurrentStep and TimeStep reach the lookup only in the condition/status case 115; every
        ' other case passes step 0 and False.
        Dim CurrentStep As Boolean

        ' In a steady analysis the caller's TimeStep is overridden with 0 and current-step mode is
        ' off.
        If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady) Then
            CurrentStep = False
            TimeStep = 0

        ElseIf (DataType = 1) Then
            ' With DataType 1 the caller's TimeStep, default -1, is kept and passed on unchanged.
            CurrentStep = False

        Else
            'current data specified
            CurrentStep = True
            ' Otherwise the step shown on the output form replaces whatever TimeStep the caller
            ' gave.
            TimeStep = FORMOutput.CurrentStep
        End If

        ' StartRow and AdvanceCount bound every row loop below and are inclusive, so exactly one
        ' row is written when both equal Index.
        Dim StartRow, AdvanceCount As Integer
        Dim MyPipeIndex, Index1, ArrayPos, Row As Integer
        ' TempStr1 is reused: first as the number pattern for case 89, then as the units text in
        ' case 105 and the status text in case 115.
        Dim TempStr1 As String
        Dim DelP As Double
        Dim AllDataFlag As Boolean
        Dim OutType As Integer
        Dim TempIntArray() As Integer
        Dim TempIndex, OutRows, ColIndex As Integer
        Dim VarArray() As Integer
        Dim RowIndexVar As Integer
        Dim VarIndex As Integer
        Dim RowInd2 As Integer
        ' TempStrArray2 receives the output of GetPipeOptInputVars, kept apart from the caller's
        ' array because its rows follow the optimisation table, not the output rows.
        Dim TempStrArray2() As String
        Dim ModelStatus As Integer

        ' A positive Index writes that single row, -1 writes rows 1 to MSPipeOutput.NumItems, and
        ' any other value (0 or below -1) writes rows 1 to MaxPipeIndex. For example, Index = 7
        ' gives loops of 7 To 7. When the chosen count is 0, the loops run zero times and nothing
        ' is written.
        If Index > 0 Then

            StartRow = Index
            AdvanceCount = Index

        ElseIf Index = -1 Then
            StartRow = 1
            ' In -1 mode each row follows an MSPipeOutput entry, and the sizing cases read that
            ' row's pipe tag and scenario back through ObjTag and ScenIndex.
            AdvanceCount = MSPipeOutput.NumItems

        Else
            StartRow = 1
            ' In this mode rows are numbered like pipes, and the sizing cases use
            ' PipeObj(Row).Number directly.
            AdvanceCount = MaxPipeIndex

        End If

        ' Each Case is keyed by a numeric column code, and the trailing comment names the column.
        Select Case InputType
            Case 89 'Reynolds Number
                ' Builds a scientific-notation pattern with Digits significant figures. Digits = 4
                ' gives "0." plus three zeros plus "E+00", that is "0.000E+00", so 12345 formats
                ' as "1.235E+04".
                TempStr1 = "0."
                ' When Digits is 1 the loop body never runs and the pattern is "0.E+00", a single
                ' mantissa digit.
                For Index1 = 1 To (COMPDATA.OutputData.Digits - 1)
                    TempStr1 = TempStr1 & "0"
                Next
                TempStr1 = TempStr1 & "E+00"
                For Row = StartRow To AdvanceCount
                    ' Step 0 and False are passed because this column does not depend on the time
                    ' step; the test that follows treats a positive MyPipeIndex as a pipe it can
                    ' read from PipeObj.
                    GetPipeIndexOrValueFromOutFile(Index, Row, InputType, 0, False, MyPipeIndex, DelP)
                    If (MyPipeIndex > 0) Then
                        With PipeObj(MyPipeIndex)
                            ' Abs drops the sign of OutputFlowPipe, so reversed flow yields the
                            ' same Reynolds number; temperature and pressure are taken with
                            ' argument 0 of the in-pipe helpers.
                            TempStrArray(Row) = Format(Re_Arrow(MyPipeIndex, Abs(.OutputFlowPipe), TemperatureStaticInPipe(MyPipeIndex, 0), PressureStaticInPipe(MyPipeIndex, 0)), TempStr1)
                        End With

                    Else
                        ' Unresolved rows get the placeholder text instead of a number, so the
                        ' column stays filled.
                        TempStrArray(Row) = GetSpecialOutputTextNA()

                    End If
                Next Row
            Case 105 'Relative Roughness
                For Row = StartRow To AdvanceCount
                    GetPipeIndexOrValueFromOutFile(Index, Row, InputType, 0, False, MyPipeIndex, DelP)
                    If (MyPipeIndex > 0) Then
                        With PipeObj(MyPipeIndex)
                            ' The roughness type code decides both the label and whether the
                            ' numeric value is shown. Codes absent from this Select assign
                            ' nothing, so that row keeps whatever the array held before.
                            Select Case .RoughnessTypeSelect(diaChangeEnum.diaSolver)
                                Case 0, 10 'ft or mm
                                    TempStr1 = .RoughnessUnitsSelect(diaChangeEnum.diaSolver)
                                    ' Codes 0 and 10 append the stored units after one space, and
                                    ' Trim removes any padding around the units text.
                                    TempStrArray(Row) = ToSTR(.RoughnessSelect(diaChangeEnum.diaSolver)) & " " & TempStr1.Trim
                                Case 1  'Relative Roughness
                                    TempStrArray(Row) = "(Eps/D)= " & ToSTR(.RoughnessSelect(diaChangeEnum.diaSolver))
                                Case 2  'Smooth
                                    TempStrArray(Row) = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_SPECS, "Smooth")
                                Case 3  'Low Flow
                                    TempStrArray(Row) = "CHW= " & ToSTR(.RoughnessSelect(diaChangeEnum.diaSolver))
                                Case 4  'User Friction Factor
                                    TempStrArray(Row) = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_SPECS, "User f") & "= " & ToSTR(.RoughnessSelect(diaChangeEnum.diaSolver))
                                Case 7  'Frictionless
                                    TempStrArray(Row) = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_SPECS, "Frictionless")
                                Case 5, 6 'D-Arcy and Hazen Williams Static Friction
                                    ' Codes 5 and 6 show only the text GetRoughText returns for
                                    ' the type code, with no numeric value.
                                    TempStrArray(Row) = GetRoughText(.RoughnessTypeSelect(diaChangeEnum.diaSolver))
                                Case 8  'Weymouth
                                    TempStrArray(Row) = "(Weymouth)= " & ToSTR(.RoughnessSelect(diaChangeEnum.diaSolver))
                                Case 9  'Panhandle
                                    TempStrArray(Row) = "(Panhandle)= " & ToSTR(.RoughnessSelect(diaChangeEnum.diaSolver))
                            End Select
                        End With

                    Else
                        TempStrArray(Row) = GetSpecialOutputTextNA()
                    End If
                Next Row

            Case 108 'Heat transfer model
                For Row = StartRow To AdvanceCount
                    GetPipeIndexOrValueFromOutFile(Index, Row, InputType, 0, False, MyPipeIndex, DelP)
                    If (MyPipeIndex > 0) Then
                        With PipeObj(MyPipeIndex)
                            ' Maps the integer heat-transfer model code to a translated label; a
                            ' code outside 0 to 7 assigns nothing for that row.
                            Select Case .HeatTransferModel
                                Case 1 'HTMODEL_ISOTHERMAL
                                    TempStrArray(Row) = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_SPECS, "Isothermal")
                                Case 0 'HTMODEL_ADIABATIC
                                    TempStrArray(Row) = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_SPECS, "Adiabatic")
                                Case 3  'HTMODEL_CONSTANT_FLUX (negative flux, instead wall temperature)
                                    TempStrArray(Row) = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_SPECS, "Constant Flux")
                                Case 4  'HTMODEL_CONSTANT (external heat instead wall temperature)
                                    TempStrArray(Row) = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_SPECS, "Constant Rate")
                                Case 2 '(convection heat transfer)
                                    TempStrArray(Row) = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_SPECS, "Convection")
                                Case 5 'flux and convection
                                    TempStrArray(Row) = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_SPECS, "Convection & Heat Flux")
                                Case 6 'heat trace
                                    TempStrArray(Row) = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_SPECS, "Convection With Heat Trace")
                                Case 7 'buried pipe
                                    TempStrArray(Row) = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_SPECS, "Buried Pipe")
                            End Select
                        End With
                    Else
                        TempStrArray(Row) = GetSpecialOutputTextNA()
                    End If
                Next

            Case 109 'sScrollNamePPipeCompositionIndex
                For Row = StartRow To AdvanceCount
                    GetPipeIndexOrValueFromOutFile(Index, Row, InputType, 0, False, MyPipeIndex, DelP)
                    If (MyPipeIndex > 0) Then
                        ' With database source 1 or 4, or a single pure fluid, every resolvable
                        ' row shows the first project fluid's name without looking at the pipe's
                        ' concentrations. Or evaluates all three operands.
                        If (SystemData.DatabaseSource = 1 Or SystemData.DatabaseSource = 4 Or NumberOfPureFluids = 1) Then 'db and gui
                            TempStrArray(Row) = SystemData.ProjectFluid(1).FluidName
                        ElseIf (SystemData.DatabaseSource = 2) Then 'enter composition
                            With PipeObj(MyPipeIndex)
                                ' ArrayPos doubles as a state flag. 0 means no positive
                                ' concentration has been seen yet, a positive value is the only
                                ' one seen so far, and -1 means a second was found and the scan
                                ' can stop.
                                ArrayPos = 0
                                For Index1 = 1 To NumberOfPureFluids
                                    ' For example, concentrations 0, 0.6, 0 end with ArrayPos = 2
                                    ' and the alias of fluid 2, while concentrations 0.4, 0.6 set
                                    ' ArrayPos to 1 and then -1.
                                    If (.OutputConc(Index1) > 0 And ArrayPos = 0) Then
                                        ArrayPos = Index1
                                    ElseIf (.OutputConc(Index1) > 0) Then
                                        ArrayPos = -1
                                        Exit For
                                    End If
                                Next Index1
                                ' Only a pipe holding exactly one fluid gets a name; none or
                                ' several give the translated "See Composition" text. A database
                                ' source other than 1, 2 or 4 with several pure fluids assigns
                                ' nothing here.
                                If (ArrayPos > 0) Then
                                    TempStrArray(Row) = PureFluidNameAlias(ArrayPos)
                                Else
                                    TempStrArray(Row) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See Composition")
                                End If
                            End With

                        End If
                    Else
                        TempStrArray(Row) = GetSpecialOutputTextNA()
                    End If
                Next
            Case 110 'PipeDimensionIndex
                For Row = StartRow To AdvanceCount
                    GetPipeIndexOrValueFromOutFile(Index, Row, InputType, 0, False, MyPipeIndex, DelP)
                    If (MyPipeIndex > 0) Then
                        ' Shows the two end junction labels as "upstream, downstream". The "###0"
                        ' pattern prints whole numbers without grouping, so labels 3 and 12 give
                        ' "3, 12".
                        TempStrArray(Row) = Format(PipeObj(MyPipeIndex).UpstreamJctLabel, "###0") & ", " & Format(PipeObj(MyPipeIndex).DownstreamJctLabel, "###0")
                    Else
                        TempStrArray(Row) = GetSpecialOutputTextNA()
                    End If
                Next
            Case 111
                '  sScrollNamePPipeMaterialIndex
                For Row = StartRow To AdvanceCount
                    GetPipeIndexOrValueFromOutFile(Index, Row, InputType, 0, False, MyPipeIndex, DelP)
                    If (MyPipeIndex > 0) Then
                        ' A pipe with an empty material string falls back to the text for its
                        ' geometry.
                        If (EmptyString(PipeObj(MyPipeIndex).Material)) Then
                            TempStrArray(Row) = GeometryText(PipeObj(MyPipeIndex).Geometry)
                        Else
                            TempStrArray(Row) = PipeObj(MyPipeIndex).Material
                        End If
                    Else
                        TempStrArray(Row) = GetSpecialOutputTextNA()
                    End If
                Next
            Case 112
                '       sScrollNamePPipeSizeIndex
                If (IsAutomatedSizingUsedAny()) Then
                    ' When automated sizing is used anywhere, sizes come from one of three
                    ' sources: the pipe's Size for DataType 1, SolverSize for single-scenario
                    ' display, or the optimisation table for all scenarios. In this DataType 1
                    ' branch, unresolved rows are left untouched instead of being marked NA.
                    If (DataType = 1) Then 'next step/sequential or range study orig
                        For Row = StartRow To AdvanceCount
                            GetPipeIndexOrValueFromOutFile(Index, Row, InputType, 0, False, MyPipeIndex, DelP)
                            If (MyPipeIndex > 0) Then
                                With PipeObj(MyPipeIndex)
                                    TempStrArray(Row) = .Size
                                End With
                            End If
                        Next Row

                    ElseIf (COMPDATA.OutputData.MultiScenDisplay = 0 Or DataType = 2) Then
                        For Row = StartRow To AdvanceCount
                            GetPipeIndexOrValueFromOutFile(Index, Row, InputType, 0, False, MyPipeIndex, DelP)

                            ' AndAlso keeps PipeObj from being indexed with a non-positive
                            ' MyPipeIndex. Resolvable pipes with OptimizeFlag below 4 still show
                            ' NA.
                            If (MyPipeIndex > 0 AndAlso PipeObj(MyPipeIndex).OptimizeFlag >= 4) Then
                                TempStrArray(Row) = PipeObj(MyPipeIndex).SolverSize

                            Else
                                TempStrArray(Row) = GetSpecialOutputTextNA()
                            End If
                        Next Row
                    Else 'Optimize Variable for all Scenarios 
                        ' When the optimisation table is empty, Exit Select leaves the whole row
                        ' range as the caller passed it in.
                        OutRows = MSOptPipeOutput.NumItems
                        If (OutRows = 0) Then Exit Select
                        ' TempIntArray is filled from element 1 to match the 1-based item
                        ' numbering, so element 0 stays 0.
                        ReDim TempIntArray(OutRows)
                        For Index1 = 1 To OutRows
                            TempIntArray(Index1) = MSOptPipeOutput(Index1)
                        Next Index1

                        ' TempIndex tells GetPipeOptInputVars which optimisation row to format. In
                        ' single-row mode it is the row matching this pipe's Number in the current
                        ' scenario; otherwise it is -1. AllDataFlag is set only when every
                        ' MSPipeOutput row is wanted.
                        If (Index > 0) Then 'specified one row
                            AllDataFlag = False
                            ' The MyPipeIndex and ColIndex set here are reused by the empty
                            ' single-row branch of the loop below, so they must be assigned before
                            ' that loop.
                            MyPipeIndex = PipeObj(Index).Number
                            ColIndex = COMPDATA.ScenarioMgr.CurrentNumber
                            TempIndex = MSOptPipeOutput.GetRowFromTag(MyPipeIndex, ColIndex)

                        ElseIf (Index = -1) Then 'all rows
                            AllDataFlag = True
                            TempIndex = -1

                        Else 'current tag
                            AllDataFlag = False
                            TempIndex = -1

                        End If

                        ' TempStrArray2 is 0-based up to OutRows, so it can be indexed directly by
                        ' the optimisation row that GetRowFromTag returns.
                        ReDim TempStrArray2(0 To OutRows)
                        OutType = 2
                        ' OutType 2 is passed for this size column. Case 113 passes 3, and cases
                        ' 169 and 170 pass 17 and 18, through the same pattern.
                        GetPipeOptInputVars(OutRows, TempIntArray, TempStrArray2, OutType, TempIndex, AllDataFlag)
                        For Row = StartRow To AdvanceCount
                            If (Index > 0) Then 'specified one row
                            ElseIf (Index = -1) Then 'all rows
                                ' In all-rows mode each output row carries its own pipe tag and
                                ' scenario, so rows for one pipe in different scenarios look up
                                ' different optimisation rows.
                                MyPipeIndex = MSPipeOutput.ObjTag(Row)
                                ColIndex = MSPipeOutput.ScenIndex(Row)

                            Else 'current tag
                                ' In current-tag mode the row number is used as the PipeObj index,
                                ' and the current scenario applies to all rows.
                                MyPipeIndex = PipeObj(Row).Number
                                ColIndex = COMPDATA.ScenarioMgr.CurrentNumber
                            End If

                            ' A result of 0 or less means the optimisation table has no row for
                            ' this pipe and scenario, and the entry shows NA.
                            RowInd2 = MSOptPipeOutput.GetRowFromTag(MyPipeIndex, ColIndex)
                            If (RowInd2 > 0) Then TempStrArray(Row) = TempStrArray2(RowInd2) Else TempStrArray(Row) = GetSpecialOutputTextNA()
                        Next Row
                    End If
                Else 'print size (no output range variable)
                    ' Without automated sizing, the stored Size is shown directly for every
                    ' resolvable pipe.
                    For Row = StartRow To AdvanceCount
                        GetPipeIndexOrValueFromOutFile(Index, Row, InputType, 0, False, MyPipeIndex, DelP)
                        If (MyPipeIndex > 0) Then
                            TempStrArray(Row) = PipeObj(MyPipeIndex).Size
                        Else
                            TempStrArray(Row) = GetSpecialOutputTextNA()
                        End If
                    Next Row
                End If
            ' Mirrors case 112 for material type, with two differences: the single-scenario branch
            ' reads SolverMaterialType without the OptimizeFlag test and leaves unresolved rows
            ' untouched, and OutType 3 is passed for the all-scenario table.
            Case 113
                '  sScrollNamePPipeMaterialTypeIndex
                If (IsAutomatedSizingUsedAny()) Then
                    If (DataType = 1) Then 'next step/sequential or range study orig
                        For Row = StartRow To AdvanceCount
                            GetPipeIndexOrValueFromOutFile(Index, Row, InputType, 0, False, MyPipeIndex, DelP)
                            If (MyPipeIndex > 0) Then
                                With PipeObj(MyPipeIndex)
                                    TempStrArray(Row) = .MaterialType
                                End With
                            End If
                        Next Row

                    ElseIf (COMPDATA.OutputData.MultiScenDisplay = 0 Or DataType = 2) Then
                        For Row = StartRow To AdvanceCount
                            GetPipeIndexOrValueFromOutFile(Index, Row, InputType, 0, False, MyPipeIndex, DelP)

                            If (MyPipeIndex > 0) Then
                                TempStrArray(Row) = PipeObj(MyPipeIndex).SolverMaterialType
                            End If
                        Next Row
                    Else 'Optimize Variable for all Scenarios 
                        OutRows = MSOptPipeOutput.NumItems
                        If (OutRows = 0) Then Exit Select
                        ReDim TempIntArray(OutRows)
                        For Index1 = 1 To OutRows
                            TempIntArray(Index1) = MSOptPipeOutput(Index1)
                        Next Index1

                        If (Index > 0) Then 'specified one row
                            AllDataFlag = False
                            MyPipeIndex = PipeObj(Index).Number
                            ColIndex = COMPDATA.ScenarioMgr.CurrentNumber
                            TempIndex = MSOptPipeOutput.GetRowFromTag(MyPipeIndex, ColIndex)

                        ElseIf (Index = -1) Then 'all rows
                            AllDataFlag = True
                            TempIndex = -1

                        Else 'current tag
                            AllDataFlag = False
                            TempIndex = -1

                        End If

                        ReDim TempStrArray2(0 To OutRows)
                        OutType = 3
                        GetPipeOptInputVars(OutRows, TempIntArray, TempStrArray2, OutType, TempIndex, AllDataFlag)
                        For Row = StartRow To AdvanceCount
                            If (Index > 0) Then 'specified one row
                            ElseIf (Index = -1) Then 'all rows
                                MyPipeIndex = MSPipeOutput.ObjTag(Row)
                                ColIndex = MSPipeOutput.ScenIndex(Row)

                            Else 'current tag
                                MyPipeIndex = PipeObj(Row).Number
                                ColIndex = COMPDATA.ScenarioMgr.CurrentNumber
                            End If

                            RowInd2 = MSOptPipeOutput.GetRowFromTag(MyPipeIndex, ColIndex)
                            If (RowInd2 > 0) Then TempStrArray(Row) = TempStrArray2(RowInd2) Else TempStrArray(Row) = GetSpecialOutputTextNA()
                        Next Row
                    End If
                Else 'print material type (no output range variable)
                    For Row = StartRow To AdvanceCount
                        GetPipeIndexOrValueFromOutFile(Index, Row, InputType, 0, False, MyPipeIndex, DelP)
                        If (MyPipeIndex > 0) Then
                            TempStrArray(Row) = PipeObj(MyPipeIndex).MaterialType
                        Else
                            TempStrArray(Row) = GetSpecialOutputTextNA()
                        End If
                    Next Row
                End If

            Case 114
                '  sScrollNamePPipeNametagIndex
                For Row = StartRow To AdvanceCount
                    GetPipeIndexOrValueFromOutFile(Index, Row, InputType, 0, False, MyPipeIndex, DelP)
                    If (MyPipeIndex > 0) Then
                        TempStrArray(Row) = PipeObj(MyPipeIndex).Name
                    Else
                        TempStrArray(Row) = GetSpecialOutputTextNA()
                    End If
                Next
            ' This is the only case that passes TimeStep and CurrentStep to the lookup. It writes
            ' every row in range, since each status path assigns TempStr1.
            Case 115
                '  sScrollNamePConditionStatusIndex
                For Row = StartRow To AdvanceCount
                    GetPipeIndexOrValueFromOutFile(Index, Row, InputType, TimeStep, CurrentStep, MyPipeIndex, DelP)
                    If (MyPipeIndex > 0) Then
                        ' A resolvable pipe supplies its own ModelStatus; otherwise
                        ' GetSpecCondAndStatus gives a status for the row at TimeStep.
                        ModelStatus = PipeObj(MyPipeIndex).ModelStatus
                    Else 'graphical
                        ModelStatus = GetSpecCondAndStatus(objtypesEnum.objtypePipe, Row, 143, TimeStep)
                    End If

                    ' The English text chosen here is either shown as is or used as the key passed
                    ' to GetLangString when translating. Codes 2, 7 and any other unlisted value
                    ' fall to the Case Else text.
                    Select Case ModelStatus
                        Case 0
                            TempStr1 = "Normal"
                        Case 1
                            TempStr1 = "Closed By User"
                        Case 3, 4 'closed by
                            TempStr1 = "Closed By"
                        Case 5
                            TempStr1 = "Failed Closed"
                        Case 6
                            TempStr1 = "Failed Open"
                        Case 8
                            TempStr1 = "Indeterminent"
                        Case Else
                            TempStr1 = "Unavilable"
                    End Select

                    ' With an output language above 0, every status text is translated, and codes
                    ' 3 and 4 also get a suffix naming what closed the pipe.
                    If (LanguageObj.OutputLanguage > 0) Then
                        If (ModelStatus = 3 Or ModelStatus = 4) Then
                            If (MyPipeIndex > 0) Then
                                ' For example, ModelStatus 4 on a resolvable pipe gives the
                                ' translated "Closed By" followed by FirstClsBy of its
                                ' PipeClosedBy value; without a pipe the suffix is the translated
                                ' "Another Object".
                                TempStr1 = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "Closed By") & " " & FirstClsBy(PipeObj(MyPipeIndex).PipeClosedBy)
                            Else
                                TempStr1 = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "Closed By") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "Another Object")
                            End If
                        Else
                            TempStr1 = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, TempStr1)
                        End If
                    Else
                        ' The untranslated path changes only codes 3 and 4, appending the same
                        ' suffix to the English "Closed By".
                        If (ModelStatus = 3 Or ModelStatus = 4) Then
                            If (MyPipeIndex > 0) Then
                                TempStr1 = TempStr1 & " " & FirstClsBy(PipeObj(MyPipeIndex).PipeClosedBy)
                            Else
                                TempStr1 = TempStr1 & " " & "Another Object"
                            End If
                        End If
                    End If
                    TempStrArray(Row) = TempStr1
                Next

            ' Unlike case 112, this size column does not check IsAutomatedSizingUsedAny.
            ' Single-scenario display or DataType 2 shows Size and leaves unresolved rows
            ' untouched; otherwise the optimisation table is read with OutType 17.
            Case 169
                '  sScrollNamePPipeSizeIndex
                If (COMPDATA.OutputData.MultiScenDisplay = 0 Or DataType = 2) Then
                    For Row = StartRow To AdvanceCount
                        GetPipeIndexOrValueFromOutFile(Index, Row, InputType, 0, False, MyPipeIndex, DelP)

                        If (MyPipeIndex > 0) Then
                            TempStrArray(Row) = PipeObj(MyPipeIndex).Size
                        End If
                    Next Row
                Else 'Optimize Variable for all Scenarios 
                    ' Uses the same table mapping as case 112 but through VarArray, VarIndex and
                    ' RowIndexVar, and as there, an empty table exits without writing.
                    OutRows = MSOptPipeOutput.NumItems
                    If (OutRows = 0) Then Exit Select
                    ReDim VarArray(OutRows)
                    For Index1 = 1 To OutRows
                        VarArray(Index1) = MSOptPipeOutput(Index1)
                    Next Index1

                    If (Index > 0) Then 'specified one row
                        AllDataFlag = False
                        MyPipeIndex = PipeObj(Index).Number
                        VarIndex = COMPDATA.ScenarioMgr.CurrentNumber
                        RowIndexVar = MSOptPipeOutput.GetRowFromTag(MyPipeIndex, VarIndex)

                    ElseIf (Index = -1) Then 'all rows
                        AllDataFlag = True
                        RowIndexVar = -1

                    Else 'current tag
                        AllDataFlag = False
                        RowIndexVar = -1

                    End If

                    ReDim TempStrArray2(0 To OutRows)
                    OutType = 17 '(Diameters for all scenarios)
                    GetPipeOptInputVars(OutRows, VarArray, TempStrArray2, OutType, RowIndexVar, AllDataFlag)
                    For Row = StartRow To AdvanceCount
                        ' The empty branch relies on the MyPipeIndex and VarIndex set in the
                        ' single-row setup above.
                        If (Index > 0) Then 'specified one row
                        ElseIf (Index = -1) Then 'all rows
                            MyPipeIndex = MSPipeOutput.ObjTag(Row)
                            VarIndex = MSPipeOutput.ScenIndex(Row)
                        Else 'current tag
                            MyPipeIndex = PipeObj(Row).Number
                            VarIndex = COMPDATA.ScenarioMgr.CurrentNumber
                        End If

                        RowInd2 = MSOptPipeOutput.GetRowFromTag(MyPipeIndex, VarIndex)
                        If (RowInd2 > 0) Then TempStrArray(Row) = TempStrArray2(RowInd2) Else TempStrArray(Row) = GetSpecialOutputTextNA()
                    Next Row
                End If

            ' Material-type counterpart of case 169, passing OutType 18 for the all-scenario
            ' table.
            Case 170
                '  sScrollNamePPipeMaterialTypeIndex
                If (COMPDATA.OutputData.MultiScenDisplay = 0 Or DataType = 2) Then
                    For Row = StartRow To AdvanceCount
                        GetPipeIndexOrValueFromOutFile(Index, Row, InputType, 0, False, MyPipeIndex, DelP)

                        If (MyPipeIndex > 0) Then
                            TempStrArray(Row) = PipeObj(MyPipeIndex).MaterialType
                        End If
                    Next Row
                Else 'Optimize Variable for all Scenarios 
                    OutRows = MSOptPipeOutput.NumItems
                    If (OutRows = 0) Then Exit Select
                    ReDim VarArray(OutRows)
                    For Index1 = 1 To OutRows
                        VarArray(Index1) = MSOptPipeOutput(Index1)
                    Next Index1

                    If (Index > 0) Then 'specified one row
                        AllDataFlag = False
                        MyPipeIndex = PipeObj(Index).Number
                        VarIndex = COMPDATA.ScenarioMgr.CurrentNumber
                        RowIndexVar = MSOptPipeOutput.GetRowFromTag(MyPipeIndex, VarIndex)

                    ElseIf (Index = -1) Then 'all rows
                        AllDataFlag = True
                        RowIndexVar = -1

                    Else 'current tag
                        AllDataFlag = False
                        RowIndexVar = -1

                    End If

                    ReDim TempStrArray2(0 To OutRows)
                    OutType = 18
                    GetPipeOptInputVars(OutRows, VarArray, TempStrArray2, OutType, RowIndexVar, AllDataFlag)
                    ' The row mapping matches case 169, and a row with no optimisation entry for
                    ' its pipe and scenario shows NA.
                    For Row = StartRow To AdvanceCount
                        If (Index > 0) Then 'specified one row
                        ElseIf (Index = -1) Then 'all rows
                            MyPipeIndex = MSPipeOutput.ObjTag(Row)
                            VarIndex = MSPipeOutput.ScenIndex(Row)
                        Else 'current tag
                            MyPipeIndex = PipeObj(Row).Number
                            VarIndex = COMPDATA.ScenarioMgr.CurrentNumber
                        End If

                        RowInd2 = MSOptPipeOutput.GetRowFromTag(MyPipeIndex, VarIndex)
                        If (RowInd2 > 0) Then TempStrArray(Row) = TempStrArray2(RowInd2) Else TempStrArray(Row) = GetSpecialOutputTextNA()
                    Next Row
                End If

        End Select

    End Sub

End Module
