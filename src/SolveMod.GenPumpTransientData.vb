' Builds the compressor/fan transient output grid and its tab on the output form.
' DispGenPumpTransientData first picks the parameter columns to show. It then gathers the pump
' junctions marked for output, in junction row order, and walks every saved time step to build one
' tab-separated text line per pump per step. Finally it loads those lines into summary grid 2 as
' collapsible blocks, one block per pump, and sets the header, alignment and unit index of each
' column. The column picks are written back to DisplayOrderPumpTrans(J).GridColumn, and each
' pump's first grid row is written to its junction object.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Module SolveMod

	'------------------------------------------------------------------------------------------------
	'Solve mod constants
	'------------------------------------------------------------------------------------------------
	
	'------------------------------------------------------------------------------------------------
	'Solve mod variables
	'------------------------------------------------------------------------------------------------
	
#Region "Transient Output Routines"
	
	''' <summary>
	''' Does nothing when the model has no pumps or no pump junction is flagged to show in output;
	''' otherwise it fills summary grid 2 and adds the Compressor_Fan_Transient tab.
	''' </summary>
	Private Sub DispGenPumpTransientData()
		
		'This routine collects data from the jctmatrix to print into various grids
		Dim k, NumCols As Integer
		Dim J, JctIndex As Integer
		Dim VarCol() As GlobalMod.pumpsumOutputEnum
		Dim JctNum() As String
		Dim JctRowOrder(), JctTag(), JctColOrder(), TagEnd, JctSymbolsOnly As Integer
		Dim ii, fndex, KK, I, L, rngMin As Integer
		Dim NumPumps As Integer
		Dim status As Integer
		Dim tRow As Integer
		Dim NumOfTimeStepsPerJct As Integer
		Dim str, PumpSumText3Lines As String
		Dim varValues() As Double
		Dim MaxVal, MinVal As Double
		Dim tc As RENVEVIATabControl
		Dim tt As RENVEVIATabPage
		Dim dummytext(), PName(), dummyobjname() As String
		Dim ViscCorrectionsExist As Boolean
		
		'Compressor/Fan Transient Grid
		NumCols = 0
		' TagEnd is the pump count and serves only as the upper bound for the per-pump arrays
		' below.
		TagEnd = COMPDATA.NumberOfComponentTypes(COMPDATA.objtypesEnum.objtypePump)
		If TagEnd = 0 Then
			'No pumps in the model
		Else

            'Find which latest pass compressor/fan variables the user wants to display
            ViscCorrectionsExist = ViscousPumpCorrectionsExist(0)
            ' VarCol and dummytext are used from index 1 and sized for every used parameter;
            ' NumCols counts only the kept ones, so trailing slots can stay empty.
            ReDim VarCol(COMPDATA.OutputData.NumPumpTransSumParamsUsed)
            ReDim dummytext(COMPDATA.OutputData.NumPumpTransSumParamsUsed)

            For J = 1 To COMPDATA.OutputData.NumPumpTransSumParamsUsed
                Select Case COMPDATA.OutputData.DisplayOrderPumpTrans(J).ParamID
                    ' Parameters 12 to 14 are kept only when viscous pump corrections exist; when
                    ' dropped, their GridColumn is set to 0 and NumCols does not advance, so later
                    ' columns shift left.
                    Case 12, 13, 14
                        If ViscCorrectionsExist Then
                            NumCols = NumCols + 1
                            VarCol(NumCols) = CType(COMPDATA.OutputData.DisplayOrderPumpTrans(J).ParamID, GlobalMod.pumpsumOutputEnum)
                            ' dummytext holds each column's display units, which are later used to
                            ' fetch values, build headers and find the unit index.
                            dummytext(NumCols) = COMPDATA.OutputData.DisplayOrderPumpTrans(J).OutputDisplayUnits
                            COMPDATA.OutputData.DisplayOrderPumpTrans(J).GridColumn = NumCols
                        Else
                            COMPDATA.OutputData.DisplayOrderPumpTrans(J).GridColumn = 0
                        End If
                    Case Else
                        NumCols = NumCols + 1
                        VarCol(NumCols) = CType(COMPDATA.OutputData.DisplayOrderPumpTrans(J).ParamID, GlobalMod.pumpsumOutputEnum)
                        dummytext(NumCols) = COMPDATA.OutputData.DisplayOrderPumpTrans(J).OutputDisplayUnits
                        COMPDATA.OutputData.DisplayOrderPumpTrans(J).GridColumn = NumCols
                End Select
            Next J
            
            'CREATE GRID OUTPUTS HERE
            'First make sure that there are JUNCTIONS on junction node arc-matrix
            JctSymbolsOnly = 0
            ReDim JctRowOrder(TagEnd)
            ReDim JctTag(TagEnd)
            ReDim JctNum(TagEnd)
            ReDim JctColOrder(TagEnd)
            ' Walking through JctIndexFromRow keeps the pumps in junction row order, which sets
            ' the order of the blocks in the grid.
            For J = 1 To GlobalMod.MaxJctIndex
                JctIndex = JctIndexFromRow(J) 'ie. JctIndexFromRow(1) stores the 1st junction index
                With GlobalMod.JctObj(JctIndex)
                    If .ShowInOutput And .JctType = COMPDATA.objtypesEnum.objtypePump Then 'ie. Ignore JctIndex=0 (no jct here)
                        JctSymbolsOnly = JctSymbolsOnly + 1
                        JctRowOrder(JctSymbolsOnly) = JctIndex
                        JctTag(JctSymbolsOnly) = GlobalMod.JctObj(JctIndex).Number
                        JctNum(JctSymbolsOnly) = Format(JctTag(JctSymbolsOnly), "###0")
                        ' JctColOrder holds the pump's row in the pump summary output for the
                        ' current scenario, which is the key passed to GetSpecCondAndStatus.
                        JctColOrder(JctSymbolsOnly) = MSPumpSumOutput.GetRowFromTag(GlobalMod.JctObj(JctIndex).Number, COMPDATA.ScenarioMgr.CurrentNumber)
                    End If
                End With
            Next J
            If JctSymbolsOnly <> 0 Then
                'Junctions on junction node arc-matrix
                
                With GlobalMod.FORMOutput.GRDLST_Summary(2)

                    ' The grid stays hidden while it is filled and is shown again only after the
                    ' headers are set.
                    .Visible = False
                    .Clear()
                    .Tag = GlobalMod.FORMOutput.GridTagSummary(2)
                    .Dock = System.Windows.Forms.DockStyle.Fill
                    .InitRENVEVIAGrid(GlobalMod.FORMOutput.Name, True)

                End With
                
                'Compressor Transient
                
                NumOfTimeStepsPerJct = (COMPDATA.TransientControl.TotalTimeSteps \ COMPDATA.TransientControl.Frequency) + 1
                ' Each pump gets one row per saved step, TotalTimeSteps \ Frequency + 1 counting
                ' step 0; for example, 10 steps at frequency 5 gives 3 rows, and dummyobjname
                ' holds one text line for each pump at each step.
                NumPumps = JctSymbolsOnly
                ReDim dummyobjname(NumPumps * NumOfTimeStepsPerJct)
                
                With GlobalMod.FORMOutput.GRDLST_Summary(2)

                    .Cols = NumCols + 1
                    .Enabled = True
								
                End With
                
                For I = 1 To JctSymbolsOnly
                    ' Start row of pump I's block: with 3 rows per pump, pump 1 starts at row 1
                    ' and pump 2 at row 4.
                    GlobalMod.JctObj(System.Math.Abs(JctRowOrder(I))).OutputSumTransGridStartRow = (I - 1) * NumOfTimeStepsPerJct + 1
                Next I
                
                ii = 0
                ' The outer loop runs over saved time steps, and the inner loops append every
                ' column's value for all pumps at that step.
                For J = 0 To COMPDATA.TransientControl.TotalTimeSteps Step COMPDATA.TransientControl.Frequency
                    ii = ii + 1
                    For I = 1 To JctSymbolsOnly
                        ' Each pump's SolutionStatus is refreshed for this step before any value
                        ' is formatted, because the numeric branch reads it.
                        GlobalMod.JctObj(System.Math.Abs(JctRowOrder(I))).SolutionStatus = GetSpecCondAndStatus(COMPDATA.objtypesEnum.objtypePumpSummary, JctColOrder(I), 60, J)
                    Next I
                    For k = 1 To NumCols
                        ' Text-only parameters are appended as returned; the other parameters are
                        ' numbers that need formatting.
                        If COMPDATA.PumpTransSumOutputParams(CInt(VarCol(k))).TextOnlyOutput Then
                            ReDim PName(JctSymbolsOnly)
                            GetPumpSumTextOnlyVars(JctSymbolsOnly, JctRowOrder, PName, VarCol(k), 0)
                            For I = 1 To JctSymbolsOnly
                                tRow = (I - 1) * NumOfTimeStepsPerJct + 1 + J \ COMPDATA.TransientControl.Frequency
                                dummyobjname(tRow) = dummyobjname(tRow) & PName(I) & vbTab
                            Next I
                        Else
                            ReDim varValues(JctSymbolsOnly)
                            GetPumpSumOutputVars(JctSymbolsOnly, JctRowOrder, varValues, VarCol(k), dummytext(k), 0, ViscCorrectionsExist, True, J, False)
                            ' The min and max over all pumps for this column and step are passed
                            ' to FormattedNumber, so every pump at the step is formatted against
                            ' one range.
                            Find_MaxMin_AbsoluteValues_In_Array(varValues, JctSymbolsOnly, MinVal, MaxVal)
                            For I = 1 To JctSymbolsOnly
                                JctIndex = JctRowOrder(I)

                                tRow = (I - 1) * NumOfTimeStepsPerJct + 1 + J \ COMPDATA.TransientControl.Frequency
                                ' Values above the threshold from GetSpecialOutputFlags are real
                                ' results; any value at or below it is a flag and is shown as text
                                ' instead.
                                If varValues(I) > GetSpecialOutputFlags(0, True) Then
                                    dummyobjname(tRow) = dummyobjname(tRow) & FormattedNumber(varValues(I), MinVal, MaxVal, COMPDATA.OutputData.Digits) & vbTab
                                Else
                                    ' A flagged value reads "No Solution" when the pump's status
                                    ' for this step is set; otherwise the text for that flag value
                                    ' is shown.
                                    If GlobalMod.JctObj(JctIndex).SolutionStatus Then
                                        dummyobjname(tRow) = dummyobjname(tRow) & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "No Solution", "", "", "", "") & vbTab
                                    Else
                                        dummyobjname(tRow) = dummyobjname(tRow) & GetSpecialOutputText(varValues(I)) & vbTab
                                    End If
                                End If
                            Next I
                        End If
                    Next k
                Next J
                Err.Clear()
                tc = GlobalMod.FORMOutput.TAB_GeneralOutput
                ' The new tab page hosts the grid and carries the same tag as the grid.
                tt = New RENVEVIATabPage
                With tt
                    .Name = "Compressor_Fan_Transient"
                    .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupPUMP_INFO, "Compressor/Fan Transient", "", "", "", "")
                    .Tag = GlobalMod.FORMOutput.GridTagSummary(2)
                    .Controls.Add(GlobalMod.FORMOutput.GRDLST_Summary(2))
                End With
                tc.TabPages.Add(tt)
                
                With GlobalMod.FORMOutput.GRDLST_Summary(2)
                    ' Resetting to the header row alone makes AddItem append data rows from row 1,
                    ' matching the row numbers used in dummyobjname.
                    .Rows = 1
                    .Cols = NumCols + 1
                    .OutlineCol = 0
                    .OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarSimple
                    
                    For I = 1 To JctSymbolsOnly
                        ' J restarts at 0 for each pump and advances by Frequency, giving the time
                        ' of row L.
                        J = 0
                        For L = (1 + (I - 1) * NumOfTimeStepsPerJct) To I * NumOfTimeStepsPerJct
                            status = GetSpecCondAndStatus(COMPDATA.objtypesEnum.objtypePumpSummary, JctColOrder(I), 61, J)
                            ' Status 1 or 2 from query 61 prefixes the row label with the
                            ' closed-junction symbol.
                            If (status = 1 Or status = 2) Then
                                str = COMPDATA.WorkspacePref.ClosedJctSymbol.ToString.Trim
                            Else
                                str = ""
                            End If
                            str = "    " & str
                            ' The row label is an indent, the optional symbol, the junction number
                            ' and the step time in parentheses, followed by the tab-joined values.
                            .AddItem(str & JctNum(I) & " " & AddParen(GlobalMod.FORMOutput.CurrentTimeText(J, False), False) & vbTab & dummyobjname(L))
                            
                            .InitCellDataStructForRow(L)
                            ' RowData keeps the junction index, so a grid row can be mapped back
                            ' to its pump.
                            .RowData(.Rows - 1) = JctRowOrder(I)
                            ' The time-0 row of each block is marked as a subtotal so it acts as
                            ' the outline node, and the later rows fold under it.
                            If J = 0 Then
                                .IsSubtotal(L) = True
                            Else
                                .IsSubtotal(.Rows - 1) = False
                            End If
                            
                            J = J + COMPDATA.TransientControl.Frequency
                        Next L
                    Next I
                    
                    .DrawTopBorder(1, 0, 1, NumCols, 1)
                    ' Draws a border above the first row of every block after the first; with 3
                    ' rows per pump and 2 pumps, L is 3 and the border goes above row 4.
                    For L = NumOfTimeStepsPerJct To (NumPumps - 1) * NumOfTimeStepsPerJct Step NumOfTimeStepsPerJct
                        .DrawTopBorder(L + 1, 0, L + 1, NumCols, 1)
                    Next L
                    
                    ' A grid holding only the header row has no data, so its tab is removed
                    ' instead of showing an empty grid.
                    If (.Rows = 1) Then 'No pump transient data to display
                        CommonControls.RemoveTabFromTabStrip(GlobalMod.FORMOutput.TAB_GeneralOutput, "Compressor_Fan_Transient")
                    Else 'Fill in the column headers (parameters)
                        .Row = 0
                        .Col = 0
                        str = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Pump", "", "", "", "") & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Jct", "", "", "", "") & vbCrLf & AddParen(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", ""), False)
                        .Text = str
                        
                        CommonControls.SetGridColAlignment(GlobalMod.FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridPumpTrans), C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, 0, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
                        .AutoSizeCol(0)
                        .ColWidth(0) = .ColWidth(0) + AutoDetectCount

                        For k = 1 To NumCols
                            .Col = k
                            .Row = 0
                            ' With WrapHeaders at 0, each column gets its single-line header text
                            ' with units.
                            If COMPDATA.OutputData.WrapHeaders = 0 Then
                                .Text = COMPDATA.PumpTransSumOutputParams(CInt(VarCol(k))).HeaderText(dummytext(k))
                            Else
                                ' Autosizing with a blank header gives the width the data needs.
                                ' Autosizing again with the unit-less header shows whether the
                                ' header is wider, and only then is the three-line header used.
                                .Text = ""
                                .AutoSizeCol(k)
                                rngMin = GlobalMod.FORMOutput.GRDLST_Summary(2).ColumnCollection(.Col).Width
                                .Text = COMPDATA.PumpTransSumOutputParams(CInt(VarCol(k))).HeaderNoUnits
                                .AutoSizeCol(k)
                                fndex = GlobalMod.FORMOutput.GRDLST_Summary(2).ColumnCollection(.Col).Width
                                If fndex > rngMin Then
                                    PumpSumText3Lines = COMPDATA.PumpTransSumOutputParams(CInt(VarCol(k))).HeaderText3Lines(dummytext(k))
                                    .Text = PumpSumText3Lines
                                Else
                                    .Text = COMPDATA.PumpTransSumOutputParams(CInt(VarCol(k)))(dummytext(k))
                                End If
                            End If
                            .AutoSizeCol(k)
                            If Not COMPDATA.PumpTransSumOutputParams(CInt(VarCol(k))).TextOnlyOutput Then
                                CommonControls.SetGridColAlignment(GlobalMod.FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridPumpTrans), C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, k, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
                            Else
                                CommonControls.SetGridColAlignment(GlobalMod.FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridPumpTrans), C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, k, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
                            End If
                            With COMPDATA.PumpTransSumOutputParams(CInt(VarCol(k)))
                                ' ColData(k) stores the unit index of the column's display units,
                                ' or -1 when the parameter has a negative UnitType.
                                If .UnitType >= 0 Then
                                    KK = GetUnitIndex(.UnitType, dummytext(k))
                                Else
                                    KK = -1
                                End If
                            End With
                            .ColData(k) = KK
                        Next k
                        ' Collapsing leaves only each pump's first row visible, then the selection
                        ' is cleared and the view scrolled to the top-left data cell.
                        CommonControls.CollapseEntireGrid(GlobalMod.FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridPumpTrans))
                        .Row = -1
                        .Col = -1
                        .TopRow = 1
                        .LeftCol = 1
                        .Visible = True
                    End If
                End With
            Else
                'Can't write something like: don't display anything
                'We need a way to show to/not to show a grid
            End If
        End If
	End Sub
	
#End Region
	
End Module
