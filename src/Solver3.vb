' Support routines for a pipe-network solver's transient and check stages. They read the shared
' junction and pipe objects (JctObj, PipeObj, JctPump, JctControlValve) and the COMPDATA settings,
' and report through FORMOutput.LST_GeneralWarnings, InfoForm dialogs or the batch log.
' DispPipeTransientResults turns per-time-step pipe results into a collapsible grid on a new
' output tab. GetEventStartTime and CalcCtrlPumpSpeed invert an event table or iterate to match
' the present junction state, while WeakestControlValve and CanFlowGoThroughJct answer
' control-valve and flow-path questions for the solver. The rest compute friction factors for
' Bingham, power-law and slurry flows, heat-exchanger effectiveness and temperature offsets, and
' run checks that raise FORMOutput.WarningLevel.
Option Explicit On

Imports Microsoft.VisualBasic.ControlChars
Imports MatLibArrow8V
Imports ArrowGlobalStructures
Imports System.Math
Imports EGIS.ShapeFileLib
Imports System.IO
Imports AFT
Imports AFT.ArrowTransient8API


Friend Module Solver3

    ''' <summary>
    ''' Builds the transient pipe grid in passes. It copies the chosen output parameters and their
    ''' units in display order, numbers the shown pipes, then sizes the grid and adds it on a new
    ''' tab. For every saved time step it appends each parameter's value for each shown pipe to a
    ''' tab-joined row string, then loads those strings into the grid and writes headers, row
    ''' labels, alignment and unit data before collapsing it. Every pass visits pipes in
    ''' PipeIndexFromRow order with the same ShowInOutput filter, so the i-th shown pipe lands in
    ''' the same block of rows each time.
    ''' </summary>
    Friend Sub DispPipeTransientResults()

        Dim PipeOutputDisplayOrder(), PipeTagArray() As Integer
        Dim PipeTagArrayText() As String
        Dim i, j, m As Integer
        Dim PipeRow As Integer
        Dim PipeIndex As Integer
        Dim NumTransPipeOutputParams As Integer
        Dim NumPipeTransientRows As Integer
        Dim PipeOutputArray() As Double
        Dim PipeInputArray() As String
        Dim gridrow As Integer
        Dim TransPipeOutputParams() As Integer
        Dim PipeTransOutputDisplayUnits() As String
        Dim TransString() As String
        Dim DT As Integer
        Dim TimeText As String
        Dim sfmt As String
        Dim string1 As String
        Dim tab1 As RENVEVIATabPage
        Dim HeaderTextWidth, DataTextWidth As Integer
        Dim unitindex As Integer
        Dim MaxPipeIndexOutput As Integer
        Dim CountTags As Integer
        Dim SpecialIndex As Integer
        Dim Max, Min As Double  ' Max and min values for any array

        ' Both tag arrays are filled from index 1 in shown order, so only as many entries as there
        ' are shown pipes are used; sizing by MaxPipeIndex covers the case where every pipe is
        ' shown.
        ReDim PipeTagArray(MaxPipeIndex)
        ReDim PipeTagArrayText(MaxPipeIndex)

        ' In EXE mode with SolveMod.ErrorTrap set, a runtime error moves on to the next statement,
        ' so a failing call does not end the display part way through.
        If EXE_Mode And SolveMod.ErrorTrap Then On Error Resume Next

        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then Exit Sub

        '************ Transient*********************************
        NumTransPipeOutputParams = 0

        ' With no transient pipe parameters chosen there is nothing to show, and no tab page is
        ' added.
        If COMPDATA.OutputData.NumPipeTransParamsUsed = 0 Then Exit Sub

        ReDim TransPipeOutputParams(COMPDATA.OutputData.NumPipeTransParamsUsed)

        ReDim PipeTransOutputDisplayUnits(COMPDATA.OutputData.NumPipeTransParamsUsed)

        ' Copies each parameter's ID and display units into 1-based arrays in display order and
        ' stores the column number on the display-order entry, so grid column j always shows
        ' TransPipeOutputParams(j); the counter equals i throughout.
        For i = 1 To COMPDATA.OutputData.NumPipeTransParamsUsed
            NumTransPipeOutputParams = NumTransPipeOutputParams + 1
            TransPipeOutputParams(NumTransPipeOutputParams) = COMPDATA.OutputData.DisplayOrderPipeTrans(i).ParamID
            PipeTransOutputDisplayUnits(NumTransPipeOutputParams) = COMPDATA.OutputData.DisplayOrderPipeTrans(i).OutputDisplayUnits
            COMPDATA.OutputData.DisplayOrderPipeTrans(i).GridColumn = NumTransPipeOutputParams
        Next i

        '   Initialize counters
        j = 0
        ' Shown pipes get consecutive slots j in the tag arrays, while the pipe indices of hidden
        ' pipes are gathered in PipeOutputDisplayOrder for masking later. Example: rows for pipe A
        ' (shown), B (hidden) and C (shown) leave j at 2 and CountTags at 1.
        CountTags = 0
        For i = 1 To MaxPipeIndex
            PipeIndex = PipeIndexFromRow(i)
            If PipeObj(PipeIndex).ShowInOutput <> 0 Then
                '   Set column header text
                j = j + 1
                PipeTagArray(j) = SolveMod.PipeTagArray(i)
                PipeTagArrayText(j) = Format(PipeTagArray(j), "###0")
            Else
                CountTags = CountTags + 1
                ReDim Preserve PipeOutputDisplayOrder(CountTags)
                PipeOutputDisplayOrder(CountTags) = PipeIndex
            End If
        Next i

        ' After this increment j is one more than the number of shown pipes, so j = 1 below means
        ' no pipe is shown.
        j = j + 1

        If NumTransPipeOutputParams = 0 Then Exit Sub

        FORMMDI.displayStatus("Preparing Output -- Pipe Transient Results")
        System.Windows.Forms.Application.DoEvents()
        '*******Get matrix for all pipe transient output******

        '   Instanciate
        With FORMOutput.GRD_TransientPipeOutput
            .Rows = 1
            .Visible = False
            .Tag = FORMOutput.GridTagPipeTransient
            .Dock = System.Windows.Forms.DockStyle.Fill
            .InitRENVEVIAGrid(FORMOutput.Name, True)

            ' With no shown pipe the grid stays disabled and the method returns before any tab
            ' page is created.
            If j = 1 Then
                .Enabled = False
                Exit Sub
            End If

            .OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarSimple


            ' Set rows

            NumPipeTransientRows = (COMPDATA.TransientControl.TotalTimeSteps \ COMPDATA.TransientControl.Frequency) + 1
            ' NumPipeTransientRows, set just above, counts the saved time steps 0, Frequency,
            ' 2·Frequency and so on up to TotalTimeSteps. Example: TotalTimeSteps 100 and
            ' Frequency 10 give 10 + 1 = 11 rows per pipe. MaxPipeIndexOutput is the number of
            ' shown pipes.
            MaxPipeIndexOutput = j - 1

            ' One string per grid row, indexed by the 1-based grid row number; each holds that
            ' row's cell values joined by tabs in parameter order.
            ReDim TransString(MaxPipeIndexOutput * NumPipeTransientRows)

            '   Set Columns
            .Cols = NumTransPipeOutputParams + 1
            .Enabled = True
        End With     '  .... grid

        '   add page to the TAB_PipeOutput tab
        With FORMOutput.TAB_PipeOutput
            ' The page hosts the grid control; Name is a fixed control name while Text is the
            ' localized caption.
            tab1 = New RENVEVIATabPage
            With tab1
                .Name = "Pipe_Transient_Results"  ' dont localize Me...control name
                .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Transient")
                .Tag = ToSTR(-7)
                .Controls.Add(FORMOutput.GRD_TransientPipeOutput)
                .BackColor = System.Drawing.SystemColors.Control
            End With
            .TabPages.Add(tab1)
        End With

        '   Set start row of every shown pipe
        i = 0

        ' Each shown pipe owns a block of NumPipeTransientRows consecutive grid rows whose first
        ' row is stored on the pipe object; hidden pipes get 0.
        For PipeRow = 1 To MaxPipeIndex

            PipeIndex = PipeIndexFromRow(PipeRow)

            If PipeObj(PipeIndex).ShowInOutput <> 0 Then

                i = i + 1

                ' Example: with 11 rows per pipe, the third shown pipe starts at (3 - 1) * 11 + 1
                ' = 23.
                gridrow = (i - 1) * NumPipeTransientRows + 1

                PipeObj(PipeIndex).OutputTransGridStartRow = gridrow

            Else

                PipeObj(PipeIndex).OutputTransGridStartRow = 0

            End If

        Next PipeRow


        'Fill grid with output Variables
        m = 0
        ' The time loop is outermost and the parameter loop inside it, so each row string receives
        ' its cells column by column in parameter order; the innermost pipe loops add one cell to
        ' the matching row of each shown pipe.
        For DT = 0 To COMPDATA.TransientControl.TotalTimeSteps Step COMPDATA.TransientControl.Frequency

            m = m + 1

            For j = 1 To NumTransPipeOutputParams

                ' Text-only parameters come from the pipe input data, fetched into an array
                ' indexed by pipe index once per time step and parameter.
                If COMPDATA.PipeTransOutputParams(TransPipeOutputParams(j)).TextOnlyOutput Then
                    ' get text output
                    ReDim PipeInputArray(MaxPipeIndex)
                    GetPipeInputVars(PipeInputArray, TransPipeOutputParams(j), 0, 0, -1)

                    i = 0
                    For PipeRow = 1 To MaxPipeIndex
                        PipeIndex = PipeIndexFromRow(PipeRow)
                        If PipeObj(PipeIndex).ShowInOutput <> 0 Then
                            i = i + 1
                            ' The offset inside the pipe's block is DT \ Frequency. Example: third
                            ' shown pipe, 11 rows per pipe, Frequency 10 and DT 40 give row 23 + 4
                            ' = 27.
                            gridrow = (i - 1) * NumPipeTransientRows + 1 + DT \ COMPDATA.TransientControl.Frequency
                            TransString(gridrow) &= PipeInputArray(PipeIndex) & vbTab

                        End If
                    Next PipeRow
                Else
                    ' Numeric parameters are fetched for time step DT in the parameter's chosen
                    ' display units into a freshly sized array indexed by pipe index.
                    ReDim PipeOutputArray(MaxPipeIndex)

                    '   Get Results
                    GetPipeOutputVars(PipeOutputArray, TransPipeOutputParams(j), PipeTransOutputDisplayUnits(j), 0, False, True, DT, True, 3)

                    '   Pipes not shown in output are left out of the max and min values
                    For i = 1 To CountTags
                        PipeOutputArray(PipeOutputDisplayOrder(i)) = -1.0E+30
                    Next i
                    ' Min and Max receive the absolute-value range over the pipe array for this
                    ' parameter and time step; each formatted value below is given that range
                    ' together with the output digit count.
                    Find_MaxMin_AbsoluteValues_In_Array(PipeOutputArray, MaxPipeIndex, Min, Max)

                    i = 0
                    For PipeRow = 1 To MaxPipeIndex
                        PipeIndex = PipeIndexFromRow(PipeRow)
                        If PipeObj(PipeIndex).ShowInOutput <> 0 Then
                            i = i + 1
                            gridrow = (i - 1) * NumPipeTransientRows + 1 + DT \ COMPDATA.TransientControl.Frequency
                            If TransPipeOutputParams(j) = parameterEnum.Pip_moc_boundasor_MOC Then
                                ' This parameter is always written in scientific notation with
                                ' COMPDATA.OutputData.Digits significant digits: Digits 4 builds
                                ' "0.000E+00", so 0.0123 shows as 1.230E-02.
                                sfmt = "0." & New String("0"c, COMPDATA.OutputData.Digits - 1) & "E+00"
                                TransString(gridrow) &= Format(PipeOutputArray(PipeIndex), sfmt) & vbTab
                            Else

                                'check for special condition before formatting
                                If PipeOutputArray(PipeIndex) > GetSpecialOutputFlags(0, True) Then
                                    ' Only values above the threshold from
                                    ' GetSpecialOutputFlags(0, True) reach this line as ordinary
                                    ' numbers; values at or below it are flag codes shown as text.
                                    TransString(gridrow) &= FormattedNumber(PipeOutputArray(PipeIndex), Min, Max, COMPDATA.OutputData.Digits) & vbTab
                                Else
                                    ' A flagged value on a pipe with nonzero SolutionStatus shows
                                    ' the localized "No Solution" text instead of the flag's own
                                    ' text.
                                    If PipeObj(PipeIndex).SolutionStatus <> 0 Then
                                        TransString(gridrow) &= LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "No Solution") & vbTab
                                    Else
                                        TransString(gridrow) &= GetSpecialOutputText(PipeOutputArray(PipeIndex)) & vbTab
                                    End If
                                End If
                            End If
                        End If
                    Next PipeRow

                End If      ' of check for text output

            Next j

        Next DT '   Next Current Time

        Err.Clear()
        With FORMOutput.GRD_TransientPipeOutput

            '   Supress grid redraw
            .SupressDrawing = True
            '   Set grid columns
            .Rows = MaxPipeIndexOutput * NumPipeTransientRows + 1
            ' The grid gets one header row plus one block of NumPipeTransientRows rows per shown
            ' pipe, with column 0 for labels; 3 shown pipes at 11 rows each give 34 rows.
            .Cols = NumTransPipeOutputParams + 1
            .OutlineCol = 0
            .OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarSimple

            ' Row j takes TransString(j), the same index used while building the strings, so grid
            ' rows and strings line up one to one; the text is applied from column 1 to the last
            ' column.
            For j = 1 To MaxPipeIndexOutput * NumPipeTransientRows

                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, j, 1, j, .Cols - 1) = TransString(j)
                .InitCellDataStructForRow(j)
                '                 Make first row a ?subtotal? level, to enable excell like outliner
                If j Mod NumPipeTransientRows = 1 Then
                    ' Rows where j Mod NumPipeTransientRows = 1 start a pipe block (rows 1, 12 and
                    ' 23 for 11 rows per pipe); marking them as subtotals lets the outline bar
                    ' fold each block under its first row.
                    .IsSubtotal(j) = True
                Else
                    .IsSubtotal(j) = False
                End If

            Next j

            '   draw a black line at first time row of every pipe.
            .DrawTopBorder(1, 0, 1, NumTransPipeOutputParams, 1)
            ' The line before the loop puts a border above row 1; the loop adds one above each
            ' later block start. With 11 rows per pipe and 3 shown pipes, j takes 11 and 22,
            ' giving borders above rows 12 and 23.
            For j = NumPipeTransientRows To (MaxPipeIndexOutput - 1) * NumPipeTransientRows Step NumPipeTransientRows
                .DrawTopBorder(j + 1, 0, j + 1, NumTransPipeOutputParams, 1)
            Next

            '   Set row,col
            .Row = 0
            .Col = 0
            ' Column 0 holds labels, so its unit data is 0; the parameter columns get a unit index
            ' further down.
            .ColData(0) = 0

            'Set Column Headers
            .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe") & vbCrLf & AddParen(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time"), False)

            For j = 1 To NumTransPipeOutputParams
                .Col = j
                .Row = 0

                ' With wrapping off, the full header with units is used as is. In the wrap branch
                ' the column is first autosized with an empty header, so its width reflects the
                ' data only, then autosized with the header without units; if the second width is
                ' larger, the three-line header is used, otherwise the two-line form.
                If COMPDATA.OutputData.WrapHeaders = 0 Then
                    .Text = COMPDATA.PipeTransOutputParams(TransPipeOutputParams(j)).HeaderText(PipeTransOutputDisplayUnits(j))
                Else
                    'Headers that are wider than their data appear on 3 lines.
                    .Text = ""

                    .AutoSizeCol(j)            '  autosize with no text
                    HeaderTextWidth = FORMOutput.GRD_TransientPipeOutput.ColumnCollection(.Col).Width


                    .Text = COMPDATA.PipeTransOutputParams(TransPipeOutputParams(j)).HeaderNoUnits

                    .AutoSizeCol(j)
                    DataTextWidth = FORMOutput.GRD_TransientPipeOutput.ColumnCollection(.Col).Width

                    If DataTextWidth > HeaderTextWidth Then

                        .Text = COMPDATA.PipeTransOutputParams(TransPipeOutputParams(j)).HeaderText3Lines(PipeTransOutputDisplayUnits(j))


                    Else       'Use 2 lines

                        .Text = COMPDATA.PipeTransOutputParams(TransPipeOutputParams(j))(PipeTransOutputDisplayUnits(j))

                    End If

                End If
                '        * * *  Set column widths
                .AutoSizeCol(j)

            Next j


            'Insert the row times here under the proper column
            For j = 1 To MaxPipeIndexOutput
                ' Every row of each shown pipe gets a label with the pipe tag and the formatted
                ' time; m repeats the row formula used to build the strings, so each label sits on
                ' its own data row.
                For DT = 0 To COMPDATA.TransientControl.TotalTimeSteps Step COMPDATA.TransientControl.Frequency
                    '       Add heading for the non subtotal row, hold current time
                    m = (j - 1) * NumPipeTransientRows + 1 + DT \ COMPDATA.TransientControl.Frequency


                    TimeText = FORMOutput.CurrentTimeText(DT, False)

                    ' A SpecialIndex of 1 from GetSpecCondAndStatus for the row's time step puts
                    ' the workspace's closed-pipe symbol in front of the tag.
                    SpecialIndex = GetSpecCondAndStatus(COMPDATA.objtypesEnum.objtypePipe, j, parameterEnum.Pip_status, DT)

                    If SpecialIndex = 1 Then
                        string1 = COMPDATA.WorkspacePref.ClosedPipeSymbol.ToString().Trim
                    Else
                        string1 = ""
                    End If

                    string1 = "    " & string1

                    ' Labels begin with four spaces, then the closed symbol if any, the tag
                    ' formatted with "###0" (tag 12 gives "12") and the time in parentheses.
                    .TextMatrix(m, 0) = string1 & PipeTagArrayText(j) & " " & AddParen(TimeText, False)
                    ' RowData stores, on every row of the block, the pipe index found from the
                    ' tag.
                    .RowData(m) = PipeIndexFromTag(PipeTagArray(j))
                Next DT
            Next j

            ' Align Pipe Tag column
            SetGridColAlignment(FORMOutput.GRD_TransientPipeOutput, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, 0, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            .AutoSizeCol(0)
            ' Adds 20 to the autosized label column width.
            .ColWidth(0) = .ColWidth(0) + 20

            For j = 1 To NumTransPipeOutputParams
                'Set Column Alignment
                If COMPDATA.PipeTransOutputParams(TransPipeOutputParams(j)).TextOnlyOutput = False Then
                    SetGridColAlignment(FORMOutput.GRD_TransientPipeOutput, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, j, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
                Else
                    SetGridColAlignment(FORMOutput.GRD_TransientPipeOutput, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, j, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
                End If

                With COMPDATA.PipeTransOutputParams(TransPipeOutputParams(j))
                    If .UnitType >= 0 Then
                        ' ColData keeps each column's unit index within the parameter's unit type,
                        ' or -1 when the parameter has no unit type (UnitType below 0).
                        unitindex = UNITS.GetUnitIndex(.UnitType, PipeTransOutputDisplayUnits(j))
                    Else
                        unitindex = -1
                    End If
                End With
                .ColData(j) = unitindex
            Next j

            ' The grid opens collapsed, so each pipe shows only its first row; GridCollapsed
            ' records that state.
            CollapseEntireGrid(FORMOutput.GRD_TransientPipeOutput)
            .GridCollapsed = True


            ' Clears the current cell, scrolls to the first data row and column, and turns drawing
            ' back on only after all cells are set, then shows the grid that was hidden during
            ' setup.
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1
            .SupressDrawing = False
            .Visible = True

        End With

    End Sub

    Friend Function AvgRhoAtJct(ByRef jct As Integer) As Single

    End Function

    ''' <summary>
    ''' Picks which connected pipe's area stands for the junction. For the listed junction types no
    ''' pipe is chosen and the function's default 0 is returned; otherwise the pipe in position 2 is
    ''' used when its signed index is positive, else the pipe in position 1.
    ''' </summary>
    Friend Function GetPipeIndexForArea(ByRef jct As Integer) As Integer
        Select Case JctObj(jct).JctType

            Case 1, 2, 4, 7, 16, 22, 23, 24, 25, 27, 28

                '   no area pipe for these junction types

            Case Else

                '******** use area of exit pipe if known
                If JctObj(jct).PipeIndexSigned(2) > 0 Then
                    GetPipeIndexForArea = JctObj(jct).PipeIndex(2)
                Else
                    '   Use the inlet pipe area without known exit pipe areas
                    GetPipeIndexForArea = JctObj(jct).PipeIndex(1)
                End If
        End Select
    End Function

    ''' <summary>
    ''' Finds the x value in the selected event table at which the table's y equals the junction's
    ''' present value. That value is read per junction type, either absolute or, when
    ''' PctDependentValues is nonzero, as a fraction of its steady value; it is then
    ''' inverse-interpolated in TransientData0, 1 or 2 as chosen by EventIndex. Types with empty
    ''' cases leave the value at 0, and an EventIndex outside 0 to 2 returns 0.
    ''' </summary>
    Friend Function GetEventStartTime(ByRef JctIndex As Integer, ByRef EventIndex As Integer) As Single

        '   Returns the current value of the status or attribute that is based on an independent variable.
        '   For example, pump at 75% speed.

        Dim DefaultValue As Double      'Pct Value of particular object
        Dim ReturnTime As Single

        Dim Jct As CJctCommon           'Object's junction class
        Dim EventObject As Integer      ' object associated with this event
        ' Interrupt is passed to the table lookup and is set True only for the valve's KNoValve
        ' loss method.
        Dim Interrupt As Boolean

        Interrupt = False

        'Now find the sensor value associated with this jct.

        Jct = JctObj(JctIndex)

        Select Case Jct.JctType

            Case 1             'Branch

                ' Example of the fraction form: BoundaryFlowSolver 30 and SteadyFlow 60 give 0.5.
                DefaultValue = Jct.JBranch.BoundaryFlowSolver     '@ steady state
                If Jct.JBranch.PctDependentValues = 0 Then
                    '   Nothing to do
                Else
                    DefaultValue = DefaultValue / Jct.JBranch.SteadyFlow
                    '   event on Branch already has %
                End If

            Case 10     'Tank

                'Don't worry about the pressure value for a Tank here. Do it w/ the Flow value

            Case 3              ' Flow Known Entering Leg
                'Added slurry multiplier
                DefaultValue = Jct.JFlowKnown.FlowSolver
                If Jct.JFlowKnown.PctDependentValues = 0 Then

                Else
                    ' Example: FlowSolver 40, SteadyFlow 50 and SlurryFlowMultiplier 1 give 0.8; a
                    ' multiplier of 2 halves it to 0.4.
                    DefaultValue = Jct.JFlowKnown.FlowSolver / (Jct.JFlowKnown.SteadyFlow * Jct.JFlowKnown.SlurryFlowMultiplier)       '@ steady state
                End If

            Case 8      'valve

                Select Case Jct.JValve.LossType
                    Case GlobalMod.ValveTypeEnum.ValveLossMethod_Cv
                        If Jct.JValve.PctDependentValues = 0 Then
                            ' Cv and Kv values are scaled by the square root of DesignFactor:
                            ' LastCv 50 with DesignFactor 4 gives 100, and with SteadyCv 200 the
                            ' fraction form gives 0.5.
                            DefaultValue = Jct.JValve.LastCv * (Jct.DesignFactor ^ 0.5)
                        Else
                            DefaultValue = Jct.JValve.LastCv * (Jct.DesignFactor ^ 0.5) / Jct.JValve.SteadyCv
                        End If

                    Case GlobalMod.ValveTypeEnum.ValveLossMethod_Kv
                        If Jct.JValve.PctDependentValues = 0 Then
                            DefaultValue = Jct.JValve.LastKv * (Jct.DesignFactor ^ 0.5)
                        Else
                            DefaultValue = Jct.JValve.LastKv * (Jct.DesignFactor ^ 0.5) / Jct.JValve.SteadyKv
                        End If

                    Case GlobalMod.ValveTypeEnum.ValveLossMethod_KNoValve

                        If Jct.JValve.PctDependentValues = 0 Then
                            DefaultValue = Jct.JValve.LastCv * (Jct.DesignFactor ^ 0.5)
                        Else
                            DefaultValue = Jct.JValve.LastCv * (Jct.DesignFactor ^ 0.5) / Jct.JValve.SteadyCv
                        End If
                        Interrupt = True

                        ' A zero Cv is passed on as -1; any other Cv is turned into a loss
                        ' coefficient with the first pipe's flow before the table lookup.
                        If DefaultValue = 0 Then
                            DefaultValue = -1
                        Else
                            EventObject = Jct.PipeIndex(1)
                            DefaultValue = K_From_Cv_Or_Kv_Arrow(JctIndex, PipeObj(EventObject).OutputFlowPipe, CSng(DefaultValue), -1)
                        End If

                End Select

            Case 9     ' control valve
                ' When TransientParameter_Cv is 0 the value follows the valve type: last flow for
                ' type 2 and last pressure for types 0, 1 and 3. Otherwise the last Cv is used
                ' directly.
                If Jct.JControlValve.TransientParameter_Cv = 0 Then
                    Select Case Jct.JControlValve.ValveType
                        Case 2       'regulator


                            If Jct.JControlValve.PctDependentValues = 0 And Jct.JControlValve.TransientParameter_Cv = 0 Then
                                DefaultValue = Jct.JControlValve.LastFlow      '@ steady state
                                If Jct.JControlValve.ControlType = 0 Then
                                    EventObject = Jct.PipeIndex(1)
                                    ' For ControlType 0 the flow is divided by OutputRhoStatic(2)
                                    ' of the first connected pipe.
                                    DefaultValue = DefaultValue / PipeObj(EventObject).OutputRhoStatic(2)

                                End If
                            Else
                                DefaultValue = Jct.JControlValve.LastFlow / Jct.JControlValve.FlowControlSolver
                            End If

                        Case 3          'differential pressure
                            If Jct.JControlValve.PctDependentValues = 0 Then
                                DefaultValue = Jct.JControlValve.LastPressure
                            Else
                                DefaultValue = Jct.JControlValve.LastPressure / Jct.JControlValve.PressureControlSolver
                            End If

                        Case 0
                            If Jct.JControlValve.PctDependentValues = 0 Then
                                DefaultValue = Jct.JControlValve.LastPressure
                            Else
                                DefaultValue = Jct.JControlValve.LastPressure / Jct.JControlValve.PressureControlSolver
                            End If

                        Case 1
                            If Jct.JControlValve.PctDependentValues = 0 Then
                                DefaultValue = Jct.JControlValve.LastPressure
                            Else
                                DefaultValue = Jct.JControlValve.LastPressure / Jct.JControlValve.PressureControlSolver
                            End If
                    End Select
                Else            'Cv varies with time, not press or flow

                    DefaultValue = Jct.JControlValve.LastCv

                End If

            Case 17                     ' Pump
                Select Case Jct.JPump.PumpType
                    Case 0                          'Centrifugal
                        'Fixed bug which required speed change event to occur
                        '  before discharge or suction pressure control changes to flow
                        If (Jct.JPump.IsControlDischargePressurePump Or Jct.JPump.IsControlSuctionPressurePump) And Not Jct.JPump.PumpIsControllingTransient Then
                            Return 0
                        End If
                        Select Case Jct.JPump.ControlType
                            Case pumpControlEnum.pumpCntrlSpeed
                                If Jct.JPump.PctDependentValues = 0 Then
                                    DefaultValue = Jct.JPump.SpeedSolver
                                Else
                                    DefaultValue = Jct.JPump.SpeedSolver / Jct.JPump.SteadySpeed
                                End If

                            Case pumpControlEnum.pumpCntrlDischPressure

                                If Jct.JPump.PctDependentValues = 0 Then
                                    DefaultValue = Jct.JPump.DischargePressureSolver
                                Else
                                    DefaultValue = Jct.JPump.DischargePressureSolver / Jct.JPump.SteadyPressureDownstream
                                End If

                            ' Differential pressure and inch speed control leave the value at 0.
                            Case pumpControlEnum.pumpCntrlDiffPressure
                            Case pumpControlEnum.pumpCntrlInchSpeed


                            Case pumpControlEnum.pumpCntrlFlow
                                If Jct.JPump.PctDependentValues = 0 Then
                                    DefaultValue = Jct.JPump.PumpFlowSolver
                                Else
                                    DefaultValue = Jct.JPump.PumpFlowSolver / (Jct.JPump.SteadyFlowOnePump * Jct.JPump.SlurryFlowMultiplier)
                                End If

                            Case pumpControlEnum.pumpCntrlSuctionPressure
                                If Jct.JPump.PctDependentValues = 0 Then
                                    DefaultValue = Jct.JPump.SuctionPressureSolver
                                Else
                                    DefaultValue = Jct.JPump.SuctionPressureSolver / Jct.JPump.SteadyPressureUpstream
                                End If

                        End Select


                    Case Else                       'Displacement

                        ' Displacement pumps use the pump flow. In absolute form, pump type 1
                        ' divides it by OutputRhoStatic(2) of the first connected pipe; the
                        ' fraction form divides by the steady flow of one pump.
                        DefaultValue = Jct.JPump.PumpFlowSolver
                        If Jct.JPump.PctDependentValues = 0 Then
                            If Jct.JPump.PumpType = 1 Then
                                EventObject = Jct.PipeIndex(1)
                                DefaultValue = DefaultValue / PipeObj(EventObject).OutputRhoStatic(2)
                            End If
                        Else
                            DefaultValue = DefaultValue / Jct.JPump.SteadyFlowOnePump      'Pct of steady state
                        End If


                End Select

            Case 4
                If Jct.JPresKnown.PctDependentValues = 0 Then
                    DefaultValue = Jct.JPresKnown.LastPressure
                Else
                    DefaultValue = Jct.JPresKnown.LastPressure / Jct.JPresKnown.PressureSolver
                End If

            Case 21

            Case 2

            Case 16

                If Jct.JSpray.PctDependentValues = 0 Then
                    DefaultValue = Jct.JSpray.LastCdA
                Else
                    DefaultValue = Jct.JSpray.LastCdA / Jct.JSpray.SteadyCdA       'Pct of steady state

                End If

            Case 22

            Case 23

            Case 24

        End Select
        '   get the first or second set of intervals.

        Select Case EventIndex

            Case 0
                ' The lookup searches the table for the x value whose y matches the present value;
                ' CSng narrows the Double before the call.
                ReturnTime = Jct.TransientData0.GetInterpolatedXValueFromY(CSng(DefaultValue), 1, True, 0, Interrupt)
            Case 1
                ReturnTime = Jct.TransientData1.GetInterpolatedXValueFromY(CSng(DefaultValue), 1, True, 0, Interrupt)
            Case 2
                ReturnTime = Jct.TransientData2.GetInterpolatedXValueFromY(CSng(DefaultValue), 1, True, 0, Interrupt)
        End Select

        ' Only for a control valve whose Cv follows the time table is a negative result raised to
        ' 0.
        If Jct.JctType = 9 AndAlso Jct.JControlValve.TransientParameter_Cv = 1 Then
            If ReturnTime < 0 Then
                Return 0
            End If
        End If

        Return ReturnTime
    End Function

    ' compute control pump speed
    Friend Function CalcCtrlPumpSpeed(ByRef JctIndex As Integer, Optional ByRef SolverMode As Integer = 0) As Single

        ' Searches for the speed at which CompressorDP at the present first-pipe flow equals the
        ' target DiffP. It starts from a square-law guess and takes damped square-law steps until
        ' the target has been passed from above and below. After that it uses quadratic
        ' interpolation, falling back to bisection of the bracketing speeds.
        Dim SaveSpeed As Single             ' speed of the previous iteration
        Dim DiffP As Single                 ' controlled pressure difference
        Dim InitDiffP As Single             ' pressure difference at current speed
        Dim BeginSpeed As Single            ' speed for iteration
        Dim AbsErrorCph As Single           ' previous pressure difference
        Dim FlowAsCurrent As Double         ' flow through pump based on current conditions
        Dim Iteration As Integer
        Dim MaxCount As Integer
        Dim Precision As Single
        Dim IterError As Single
        Dim PipeIndex As Integer
        Dim MaxPressure As Single
        Dim MinSpeed As Single
        Dim MaxSpeed As Single
        Dim MinPressureOutput, MaxPressureOutput As Single

        ' MaxPressure is a sentinel. MinSpeed and MaxSpeed start at 1.1 times it (-1.1E+20), below
        ' the sentinel, which marks that side of the bracket as not yet found.
        MaxPressure = -1 * 10 ^ 20
        ' The loop ends when the relative speed change drops below 1E-05 or after more than
        ' MaxCount passes; reaching the cap calls WriteLog.
        Precision = 0.00001
        '   code to prevent infinite looping if iteration yields NAN
        MaxCount = 10000
        PipeIndex = JctObj(JctIndex).PipeIndex(1)
        FlowAsCurrent = PipeObj(PipeIndex).OutputFlowPipe

        If SolverMode = 0 Then
            ' solving network equations see current value of upstream flow
            FlowAsCurrent = PipeObj(PipeIndex).OutputFlowPipe
        End If


        ' The target is CompressorDP at the present flow for pressure-controlling and ordinary
        ' pumps, and the negated flow-control pressure drop for flow-controlled pumps.
        With JctObj(JctIndex).JPump
            If .IsControlDischargePressurePump And .IsPumpControlling Then
                DiffP = CompressorDP(JctIndex, FlowAsCurrent, False, -1, False, False, -1)
            ElseIf .IsControlSuctionPressurePump And .IsPumpControlling Then
                DiffP = CompressorDP(JctIndex, FlowAsCurrent, False, -1, False, False, -1)

            ElseIf .IsControlFlowPump Then
                DiffP = -DP_FCV_or_PumpFlow(JctIndex, True)
            Else
                DiffP = CompressorDP(JctIndex, FlowAsCurrent, False, -1, False, False, -1)
            End If

        End With


        ' InitDiffP is the pressure difference at the present speed (third argument True) and is
        ' used with DiffP for the first guess.
        InitDiffP = CompressorDP(JctIndex, FlowAsCurrent, True, -1, False, False, -1)

        '   beginspeed will be below actual solution
        If InitDiffP = 0 Then
            ' Pressure difference scales with speed squared, so speed is scaled by the square root
            ' of the ratio. Example: SpeedSolver 1, DiffP 40 and InitDiffP 100 give 1 × √0.4 ≈
            ' 0.632. A zero present difference starts at 1 and a negative target at 0.00001.
            BeginSpeed = 1
        ElseIf DiffP < 0 Then
            BeginSpeed = 0.00001
        ElseIf JctObj(JctIndex).JPump.SpeedSolver <= 0 Then
            BeginSpeed = Sqrt(Abs(DiffP / InitDiffP))
        Else
            BeginSpeed = JctObj(JctIndex).JPump.SpeedSolver * Sqrt(Abs(DiffP / InitDiffP))
        End If

        AbsErrorCph = 0
        Iteration = 0
        IterError = 1

        MinPressureOutput = 0
        MaxPressureOutput = 0

        MinSpeed = 1.1 * MaxPressure
        MaxSpeed = 1.1 * MaxPressure

        While (Not (IterError < Precision Or Iteration > MaxCount))

            Iteration += 1
            AbsErrorCph = InitDiffP
            ' Each pass evaluates the pressure difference at the trial speed, while AbsErrorCph
            ' keeps the previous pass's value.
            InitDiffP = CompressorDP(JctIndex, FlowAsCurrent, True, BeginSpeed, True, False, -1)
            SaveSpeed = BeginSpeed

            ' Once both MinSpeed and MaxSpeed exceed the sentinel, the target is bracketed.
            ' MinSpeed holds the smallest difference seen above DiffP, with its speed in
            ' MinPressureOutput; MaxSpeed holds the largest below DiffP, with its speed in
            ' MaxPressureOutput. The next speed comes from Interpolate_Quadratic over these two
            ' points and the latest one; if the latest point tightens neither side, the speed
            ' resets to the midpoint of the two bracketing speeds.
            If MinSpeed > MaxPressure And MaxSpeed > MaxPressure Then
                BeginSpeed = Interpolate_Quadratic(DiffP, MaxSpeed, InitDiffP, MinSpeed, MaxPressureOutput, SaveSpeed, MinPressureOutput)
                If InitDiffP > DiffP And InitDiffP < MinSpeed Then

                    MinSpeed = InitDiffP
                    MinPressureOutput = SaveSpeed

                ElseIf InitDiffP < DiffP And InitDiffP > MaxSpeed Then

                    MaxSpeed = InitDiffP
                    MaxPressureOutput = SaveSpeed

                Else
                    BeginSpeed = (MinPressureOutput + MaxPressureOutput) / 2
                End If

            Else

                ' Before a bracket exists, a positive difference moves the speed halfway toward
                ' its square-law estimate: speed 1, DiffP 40 and InitDiffP 100 give 1/2 × (1 +
                ' 0.632) ≈ 0.816. A zero or negative difference raises the speed by 5%.
                If InitDiffP > 0 Then
                    BeginSpeed = BeginSpeed / 2 * (1 + Sqrt(Abs(DiffP / InitDiffP)))
                Else
                    BeginSpeed *= 1.05
                End If

                ' These tests record the first point above the target and then closer points on
                ' either side; the bracket is built from them.
                If InitDiffP > DiffP And MinSpeed < MaxPressure Then


                    MinSpeed = InitDiffP
                    MinPressureOutput = SaveSpeed

                ElseIf InitDiffP > DiffP And InitDiffP < MinSpeed Then

                    MinSpeed = InitDiffP
                    MinPressureOutput = SaveSpeed

                ElseIf InitDiffP < DiffP And InitDiffP > MaxSpeed Then

                    MaxSpeed = InitDiffP
                    MaxPressureOutput = SaveSpeed

                End If


            End If

            ' IterError is the change relative to the new speed; a zero new speed uses the
            ' absolute change so there is no division by zero.
            If BeginSpeed <> 0 Then
                IterError = Abs((BeginSpeed - SaveSpeed) / BeginSpeed)
            Else
                IterError = Abs(BeginSpeed - SaveSpeed)
            End If

        End While

        If Iteration > MaxCount Then
            Call WriteLog()
        End If

        ' The last trial speed is returned even when the iteration cap was reached.
        CalcCtrlPumpSpeed = BeginSpeed
    End Function
    ''' <summary>
    ''' Returns the junction index of the control valve with the largest CVFailErr among valves with
    ''' ModelStatus 0 that meet three conditions: the state check returns True, AlwaysControl is off
    ''' and CheckIndex is positive. Returns 0 when none qualifies. Only a strictly larger error
    ''' replaces the current pick, so on a tie the first valve found is kept.
    ''' </summary>
    Friend Function WeakestControlValve() As Integer

        ' Starting at -1.0E+30 lets the first qualifying valve replace it.
        Dim MaxError As Single = -1.0E+30
        Dim JctIndex As Integer
        Dim RegulatorUsed As Integer
        Dim CVFailCod As GlobalMod.CVFailedCause
        Dim CVFailErr As Single

        WeakestControlValve = 0

        For RegulatorUsed = 1 To COMPDATA.NumberOfComponentTypes(COMPDATA.objtypesEnum.objtypeCtrlVlv)
            JctIndex = JctControlValve(RegulatorUsed).JctIndex
            Dim CheckIndex As Integer = 0       '"Type" code returned from ControlValveStateChange
            If JctObj(JctIndex).ModelStatus = 0 Then
                With JctObj(JctIndex).JControlValve
                    ' ControlValveStateChange fills CheckIndex, CVFailCod and CVFailErr; only a
                    ' True result is considered further.
                    If ControlValveStateChange(JctIndex, CheckIndex, CVFailCod, CVFailErr) Then
                        '   If valve is alwayscontrol true in Cv from user..then it does not need fixing...skip to look at next valve.
                        If .AlwaysControl Then
                            GoTo NextRegulator
                        End If

                        If CheckIndex > 0 Then
                            If CVFailErr > MaxError Then
                                MaxError = CVFailErr
                                WeakestControlValve = JctIndex
                            End If
                        End If
                    End If
NextRegulator:
                End With
            End If
        Next RegulatorUsed

    End Function

    ''' <summary>
    ''' Asks each control valve, in component order, to review its condition at CurrentTime; -1 is
    ''' passed when no time is given.
    ''' </summary>
    Friend Sub ReviewControlValveFailure(Optional ByRef CurrentTime As Single = -1.0F)

        Dim RegulatorUsed As Integer

        For RegulatorUsed = 1 To COMPDATA.NumberOfComponentTypes(COMPDATA.objtypesEnum.objtypeCtrlVlv)
            JctControlValve(RegulatorUsed).JControlValve.ReviewValveCondition(CurrentTime)
        Next RegulatorUsed

    End Sub

    Friend Function ThreeWayValveCanPassPressure(ByRef Leg As Integer, ByRef OtherLeg As Integer, ByRef JctIndex As Integer) As Boolean

    End Function

    '  function to add a string to the BatchError array
    Friend Function AddStringToBatchErrorArray(ByRef NewErrorString As String) As String
        '   add error string to array
        NumBatchErrorArray = NumBatchErrorArray + 1
        ' BatchErrorArray is used from index 1; each call grows it by one and stores the new
        ' string in the last slot.
        ReDim Preserve BatchErrorArray(NumBatchErrorArray)
        BatchErrorArray(NumBatchErrorArray) = NewErrorString

    End Function

    ''' <summary>
    ''' Builds the message from a localized template carrying xxxx, yyyy and zzzz markers.
    ''' ShortMessage is joined into the template text itself, and the junction type text, the
    ''' junction number and name, and the time are passed as the three values.
    ''' </summary>
    Friend Function BuildEventMessage(ByRef jct As Integer, ByRef CurrentTime As Single, ByRef ShortMessage As String) As String
        '   constuct the event message that will be displayed when event occurs
        Dim Message, JctTypeString As String

        With JctObj(jct)
            JctTypeString = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, COMPDATA.JunctionTypeText(.JctType))
            Message = LanguageObj.GetLangString(LangGroupEnum.langgroupEVENT_MESSAGES, "xxxx Junction yyyy " & ShortMessage & " at Time: zzzz seconds", JctTypeString, .NumberAndName(False, 1, True), ToSTR(CurrentTime))
        End With  '   Jct - CJCTCommon

        BuildEventMessage = Message

    End Function

    '   The following function tests entire system and returns .False.
    '   if an event is based on a pipe or junction that does not exist.
    Friend Function CheckEventPipes() As Boolean

        Dim Message1, Message2 As String
        Dim JctIndex, CountConditions, TestPipe As Integer
        Dim ErrorInfo As InfoForm

        ' All problems go into one InfoForm. The result starts True and turns False at the first
        ' problem, which is also when the form's title and header are set.
        ErrorInfo = New InfoForm
        CheckEventPipes = True

        For JctIndex = 1 To GlobalMod.MaxJctIndex
            With JctObj(JctIndex)

                If .JctHasEvents Then


                    '   Event hasnt been disabled (unavailable)...keep testing conditions
                    If .AbsoluteTime >= 1 And .TransientSpecialCondition <= 0 Then
                        ' Only junctions with events, AbsoluteTime at least 1 and
                        ' TransientSpecialCondition not positive get here. AbsoluteTime 1 checks
                        ' only condition 0; larger values check conditions 0 and 1.
                        For CountConditions = 0 To 1

                            Message1 = ""
                            Message2 = ""

                            If .AbsoluteTime = 1 And CountConditions = 1 Then
                                Exit For
                            End If

                            '** Component-based events
                            '   checks to see whether component exists, not whether component has the correct topology.
                            If EventParameterType(.EventParameter(CountConditions)) <= -1 Then

                                ' A parameter type of -1 or below means the first event object is
                                ' a pipe tag; PipeIndexFromTag returning 0 means no such pipe
                                ' exists.
                                TestPipe = PipeIndexFromTag(.EventFirstObject(CountConditions))
                                If TestPipe = 0 Then

                                    If .AbsoluteTime = 1 Then
                                        Message1 = "The event"
                                    ElseIf CountConditions = 0 Then
                                        Message1 = "The first event"
                                    Else
                                        Message1 = "The second event"
                                    End If
                                    Message1 = Message1 & " for Junction " & JctObj(JctIndex).NumberAndName(False, 1, False) & " was based on Pipe "
                                    Message1 = Message1 & .EventFirstObject(CountConditions) & ", which does not exist."
                                End If
                            End If

                            If EventParameterType(.EventParameter(CountConditions)) = -2 Then

                                ' Type -2 also carries a second pipe tag, checked the same way and
                                ' reported in Message2.
                                TestPipe = PipeIndexFromTag(.EventSecondObject(CountConditions))
                                If TestPipe = 0 Then

                                    If .AbsoluteTime = 1 Then
                                        Message2 = "The event"
                                    ElseIf CountConditions = 0 Then
                                        Message2 = "The first event"
                                    Else
                                        Message2 = "The second event"
                                    End If
                                    Message2 = Message2 & " for Junction " & JctObj(JctIndex).NumberAndName(False, 1, False) & " was based on Pipe "
                                    Message2 = Message2 & .EventSecondObject(CountConditions) & ", which does not exist."
                                End If
                            End If

                            If EventParameterType(.EventParameter(CountConditions)) >= 1 Then

                                ' A positive parameter type means the first object is a junction
                                ' tag, looked up with JctIndexFromTag.
                                TestPipe = JctIndexFromTag(.EventFirstObject(CountConditions))
                                If TestPipe = 0 Then

                                    If .AbsoluteTime = 1 Then
                                        Message1 = "The event"
                                    ElseIf CountConditions = 0 Then
                                        Message1 = "The first event"
                                    Else
                                        Message1 = "The second event"
                                    End If
                                    Message1 = Message1 & " for Junction " & JctObj(JctIndex).NumberAndName(False, 1, False) & " was based on Junction "
                                    Message1 = Message1 & .EventFirstObject(CountConditions) & ", which does not exist."
                                End If
                            End If

                            If EventParameterType(.EventParameter(CountConditions)) = 2 Then

                                TestPipe = JctIndexFromTag(.EventFirstObject(CountConditions))
                                If TestPipe > 0 Then

                                    ' For type 2 the referenced junction is fetched by
                                    ' EventFirstObjectIndex, and the event is rejected when that
                                    ' junction has only one pipe.
                                    Dim TestJct As CJctCommon = JctObj(.EventFirstObjectIndex(CountConditions))
                                    If TestJct.NumberOfPipes = 1 Then

                                        Message1 = "Transient event at Junction " _
                                            & JctObj(JctIndex).NumberAndName(False, 1, False) _
                                            & " is not valid. Event uses differential pressure or head at Junction " _
                                            & TestJct.NumberAndName(False, 1, False)
                                        Message1 = Message1 & ", but there is only one pipe at the junction."

                                    End If
                                    TestJct = Nothing
                                End If
                            End If

                            '  Check to see if ANY error messages should have been generated...path, pump or Junction
                            If Not String.IsNullOrEmpty(Message1) Or Not String.IsNullOrEmpty(Message2) Then

                                '  Error exists
                                If CheckEventPipes = True Then
                                    '   give info form a heading
                                    CheckEventPipes = False

                                    ErrorInfo.Text = "Invalid Events"
                                    ErrorInfo.LBL_Header.Text = "The following events were based on pipes or junctions that no longer exist:"

                                End If

                                ' When both objects of a condition are missing, both messages are
                                ' listed.
                                If Not String.IsNullOrEmpty(Message1) Then ErrorInfo.LST_Info.AFTListAdd(Message1)
                                If Not String.IsNullOrEmpty(Message2) Then ErrorInfo.LST_Info.AFTListAdd(Message2)

                            End If

                        Next CountConditions
                    End If
                End If
            End With   'JctObj.....
        Next JctIndex

        '   error if events are based on missing objects.
        If Not CheckEventPipes Then
            ' Interactive runs show the list as a modal dialog; batch runs print it to the batch
            ' log and set BatchFileError.
            If Not BatchMode Then
                ErrorInfo.ShowData(0, 0, True)
                ErrorInfo.ShowDialog()

            Else        'batch
                ErrorInfo.PrintFormToBatchLog(True)
                BatchFileError = True       'For runtime error in Batch mode
            End If

        End If

    End Function

    '   learns whether events exist, not calculates them.
    Friend Function CheckEventsExist() As Boolean

        Dim JctIndex As Integer

        CheckEventsExist = False    '  .TRUE. if ANY event conditions exist
        For JctIndex = 1 To GlobalMod.MaxJctIndex
            ' The result turns True at the first junction with TransEventFlag 0 or higher and
            ' TransientSpecialCondition 0, and the loop stops there.
            If JctObj(JctIndex).TransEventFlag >= 0 And JctObj(JctIndex).TransientSpecialCondition = 0 Then
                CheckEventsExist = True
                Exit For
            End If
        Next JctIndex

    End Function

    ''' <summary>
    ''' Adds one warning line for each disabled balance, flow and energy, to the general warnings
    ''' and sets WarningLevel to 3; a blank separator line is added through AddBlankLineIfNeeded
    ''' before the first one.
    ''' </summary>
    Friend Sub CheckDisabledBalance()

        'Messages go in General Output Messages, not the output grid
        Dim warning01Occurred As Boolean = False
        With FORMOutput.LST_GeneralWarnings
            If Not COMPDATA.SolutionData.FlowBalance Then

                FORMOutput.WarningLevel = 3 'WarningIndicatorEnum.warnOutputRedFlag

                If Not warning01Occurred Then
                    CommonControls.AddBlankLineIfNeeded(FORMOutput.LST_GeneralWarnings)
                    warning01Occurred = True
                End If

                .Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Flow balance has been disabled in Solution Control window."))

            End If          'of FlowBalance .TRUE.

            If Not COMPDATA.SolutionData.EnergyBalance Then

                FORMOutput.WarningLevel = 3 'WarningIndicatorEnum.warnOutputRedFlag

                If Not warning01Occurred Then
                    CommonControls.AddBlankLineIfNeeded(FORMOutput.LST_GeneralWarnings)
                End If

                .Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Energy balance has been disabled in Solution Control window."))

            End If          'of EnergyBalance .TRUE.
        End With     '   LST_GeneralWarnings.

    End Sub

    ''' <summary>
    ''' Starts from True and returns False only in the blocking cases below; in EXE mode an error
    ''' part way through leaves the last value assigned.
    ''' </summary>
    Friend Function CanFlowGoThroughJct(ByRef JctIndex As Integer) As Boolean


        If EXE_Mode Then On Error Resume Next

        CanFlowGoThroughJct = True    '   assume it can

        With JctObj(JctIndex)

            Select Case .JctType

                Case 15
                    CanFlowGoThroughJct = True

                Case 21                  'relief valve


                    Select Case .JReliefValve.ValveType

                        Case Is = 1, 2

                            ' Relief valve types 1 and 2 pass flow when SpecialConditionSolver is
                            ' 2 or the valve state is anything other than closed; type 3 always
                            ' passes, and other valve types keep the default True.
                            If .SpecialConditionSolver = 2 Then
                                CanFlowGoThroughJct = True

                            ElseIf .GetJctState() <> GlobalMod.jctstatusEnum.jctstatusClosed Then

                                '   Allow some flow
                                CanFlowGoThroughJct = True

                            Else

                                '   all the way closed
                                CanFlowGoThroughJct = False

                            End If
                        Case 3
                            CanFlowGoThroughJct = True

                    End Select
                Case 16
                    ' Junction type 16 blocks flow only when it has a single pipe and
                    ' SpecialConditionSolver is 1.
                    If .NumberOfPipes = 1 Then
                        If .SpecialConditionSolver = 1 Then
                            CanFlowGoThroughJct = False
                        End If
                    Else
                        CanFlowGoThroughJct = True
                    End If

                ' Junction type 28 never passes flow.
                Case 28
                    CanFlowGoThroughJct = False

                Case Else                                   'all other types

                    ' Every other type is blocked by SpecialConditionSolver 1, by a failed-meter
                    ' model status or by a closed state.
                    If .SpecialConditionSolver = 1 Then
                        CanFlowGoThroughJct = False

                    ElseIf .ModelStatus = ModelStatusEnum.failed_Solver_Meter Then
                        CanFlowGoThroughJct = False

                    ElseIf .GetJctState() = GlobalMod.jctstatusEnum.jctstatusClosed Then
                        CanFlowGoThroughJct = False
                    End If

            End Select

        End With    'JctObj(JctIndex)...

    End Function


    Friend Function CalcNPSHA(ByRef JctIndex As Integer, Optional ByRef CalcTransient As Boolean = False) As Single

    End Function

    Friend Function CalcNPSHR(ByRef JctIndex As Integer) As Single

    End Function

    ''' <summary>
    ''' Returns the effectiveness for HexType from NTU and the capacity-rate ratio; CMin and CMax
    ''' are outputs set from CSystem and CSecond. A HexType not listed in the Select returns 0.
    ''' </summary>
    Friend Function CalcHexEffectiveness(ByRef HexType As Integer, ByRef NTU As Single, ByRef CSystem As Single, ByRef CSecond As Single, ByRef CMax As Single, ByRef CMin As Single) As Single

        Dim CRatio As Single
        Dim Sum1 As Single
        Dim Sum3 As Single

        ' Equal rates fall to the Else branch, giving CMin = CSecond, CMax = CSystem and CRatio =
        ' 1.
        If CSystem < CSecond Then
            CMin = CSystem
            CMax = CSecond
        Else
            CMin = CSecond
            CMax = CSystem
        End If

        ' Example: CSystem 2 and CSecond 4 give CMin 2, CMax 4 and CRatio 0.5.
        CRatio = CMin / CMax

        Select Case HexType

            Case 1                                  'parallel flow hex

                ' Example: NTU 1 and CRatio 0.5 give (1 − e^−1.5)/1.5 ≈ (1 − 0.223)/1.5 ≈ 0.518.
                CalcHexEffectiveness = (1 - Exp(-NTU * (1 + CRatio))) / (1 + CRatio)

            Case 2                                  'counter flow hex

                ' Example: NTU 1 and CRatio 0.5 give e^−0.5 ≈ 0.607, so (1 − 0.607)/(1 − 0.303) ≈
                ' 0.565.
                CalcHexEffectiveness = (1 - Exp(-NTU * (1 - CRatio))) / (1 - CRatio * Exp(-NTU * (1 - CRatio)))

            Case 3                                  'element=shell flow, shell mixed

                CalcHexEffectiveness = 1 - Exp(1 / CRatio * (NTU) ^ 0.22 * (Exp(-CRatio * (NTU) ^ 0.78) - 1))

            Case 4                                  'element=tube flow, shell mixed

                ' The form depends on which stream holds CMax; when the system stream's rate is
                ' the larger, the first form is used. With equal rates CSystem = CMax also holds.
                If CSystem = CMax Then
                    'System stream is shell fluid and is mixed
                    CalcHexEffectiveness = 1 / CRatio * (1 - Exp(-CRatio * (1 - Exp(-NTU))))

                Else                                        'System stream is tube fluid and is mixed

                    CalcHexEffectiveness = 1 - Exp(-1 / CRatio * (1 - Exp(-CRatio * NTU)))

                End If

            Case 5                                  'element=shell flow, tube mixed

                ' Uses the same two forms as type 4, but chosen by whether the second stream holds
                ' CMax.
                If CSecond = CMax Then
                    CalcHexEffectiveness = 1 / CRatio * (1 - Exp(-CRatio * (1 - Exp(-NTU))))

                Else                                        'System stream is mixed
                    CalcHexEffectiveness = 1 - Exp(-1 / CRatio * (1 - Exp(-CRatio * NTU)))

                End If

            Case 6                                  'crossflow ctotal mix

                ' Sum1 = e^(−NTU·√(1 + CRatio²)) is shared by both crossflow forms; type 9 first
                ' computes the type 6 value as Sum3 and then converts it.
                Sum1 = Exp(-NTU * (1 + CRatio ^ 2) ^ 0.5)
                CalcHexEffectiveness = 2 / (1 + CRatio + (1 + CRatio ^ 2) ^ 0.5 * (1 + Sum1) / (1 - Sum1))

            Case 9                                  'crossflow cunmix

                Sum1 = Exp(-NTU * (1 + CRatio ^ 2) ^ 0.5)

                Sum3 = 2 / (1 + CRatio + (1 + CRatio ^ 2) ^ 0.5 * (1 + Sum1) / (1 - Sum1))

                CalcHexEffectiveness = (((1 - Sum3 * CRatio) / (1 - Sum3)) ^ 2 - 1) / (((1 - Sum3 * CRatio) / (1 - Sum3)) ^ 2 - CRatio)

        End Select

    End Function

    Friend Sub CalcPumpTempRise(ByRef jct As Integer, ByVal mdot1 As Double, ByRef T1 As Double, ByRef T2 As Double, ByRef RunningSolver As Boolean)

    End Sub

    Friend Sub ChangeProperties()

    End Sub

    ''' <summary>
    ''' Converts a Rankine temperature into the unit picked by TempType; any other TempType returns
    ''' 0. Example: 519.67 gives 519.67 °R, 60 °F, about 15.56 °C or about 288.71 K.
    ''' </summary>
    Friend Function GetPropTemp(ByVal Temperature As Single, ByRef TempType As Integer) As Single

        Select Case TempType
            Case Is = TempUnitIndex.Deg_R   'indexs for types found in units form

                GetPropTemp = Temperature

            Case Is = TempUnitIndex.Deg_F
                GetPropTemp = Temperature - 459.67

            Case Is = TempUnitIndex.Deg_C
                GetPropTemp = Temperature / 1.8 - 273.15

            Case Is = TempUnitIndex.Deg_K
                GetPropTemp = Temperature / 1.8
        End Select

    End Function
    Friend Sub UpdateTankDensities(Optional ByRef JctIndex As Integer = 0)
    End Sub

    ''' <summary>
    ''' True when any pump is a fixed-flow pump or is controlling; the loop visits every pump even
    ''' after a match.
    ''' </summary>
    Friend Function ControlledPumpsExist() As Boolean
        Dim JctIndex As Integer
        ControlledPumpsExist = False
        For JctIndex = 1 To COMPDATA.NumberOfComponentTypes(COMPDATA.objtypesEnum.objtypePump)
            With JctPump(JctIndex).JPump
                If .IsFixedFlowPump Then
                    ControlledPumpsExist = True
                ElseIf .IsPumpControlling Then
                    ControlledPumpsExist = True
                End If
            End With
        Next
    End Function
    Friend Function fBinghamPlastic(ByRef PipeIndex As Integer, ByRef mdot As Double) As Single
    End Function


    Friend Function fWilsonAddieClift(ByRef PipeIndex As Integer, ByRef mdot As Double) As Single
    End Function

    ''' <summary>
    ''' Runs only when project fluid 1 is of type FluidType_Chempak. It writes one warning line for
    ''' each pipe end whose conditions fall outside the property range, preceded once by a shared
    ''' header line.
    ''' </summary>
    Friend Sub CheckChempakPropertyRange()

        Dim PropertyValue As Double
        Dim Error_Code As Integer
        Dim temp, PresValue As Double
        Dim Warning01Occurred As Boolean
        Dim DataPointString, TempDataPointString As String
        Dim Max, Min As Double
        Dim TempString, VarString, MaxTimeString, MinTimeString As String
        Dim i, PipeIndex, j As Integer
        Dim Temperature_R, Pressure_psia As Double
        Dim Data(,) As Double

        If COMPDATA.SystemData.ProjectFluid(1).FluidType <> FluidTypeEnum.FluidType_Chempak Then Exit Sub
        Warning01Occurred = False

        '   collect data on where pressure and temperature are outside the of range
        With FORMOutput.LST_GeneralWarnings
            For i = 1 To GlobalMod.MaxPipeIndex
                PipeIndex = PipeIndexFromRow(i)
                ' Pipes in legs whose LegType is VacIn or above are skipped.
                If (SolverLegObj(PipeObj(PipeIndex).PipeInWhichLeg).LegType < LegTypeEnum.VacIn) Then
                    For j = 1 To 2
                        With PipeObj(PipeIndex)
                            ' Static pressure and temperature at end j (1 inlet, 2 outlet) are
                            ' derived from that end's stagnation values, Mach number, gamma and
                            ' gas constant.
                            GetPandTStatic(PipeIndex, .OutputPressureStag(j), .OutputTemperatureStag(j), .OutputMachNumber(j), .OutputGamma(j), .OutputRg(j), Pressure_psia, Temperature_R, -1)
                        End With

                        Select Case FORMMDI.AnalysisType
                            Case analysisTypeEnum.analysisTypeSteady
                                ' Steady runs test the end's stagnation pressure together with the
                                ' static temperature found above.
                                Pressure_psia = PipeObj(PipeIndex).OutputPressureStag(j)
                                PropertyValue = RENVEVIAGetChempakPropertyPT(2, Pressure_psia, Temperature_R, ChempakSI.English, Error_Code, 0, True, 1)
                            Case analysisTypeEnum.analysisTypeTransientXTS
                                ' XTS runs load this pipe's pressure history over all time steps
                                ' for end 1 or end 2, then test the minimum first and the maximum
                                ' only if the minimum passes. TempString keeps the time of the
                                ' extreme tested last, and it goes into the message.
                                ReDim Data(PipeIndex, COMPDATA.TransientControl.TotalTimeSteps)
                                If (j = 1) Then
                                    GetPipeOutputVarsTimeRange(Data, parameterEnum.Pip_outp_pres1s, VarString, PipeIndex, False, True, -1, -1)
                                Else
                                    GetPipeOutputVarsTimeRange(Data, parameterEnum.Pip_outp_pres1, VarString, PipeIndex, False, True, -1, -1)
                                End If
                                Call GetMaxMin2D(Data, COMPDATA.objtypesEnum.objtypePipe, PipeIndex, Max, Min, MaxTimeString, MinTimeString, -1, -1)
                                Pressure_psia = Min
                                PropertyValue = RENVEVIAGetChempakPropertyPT(2, Pressure_psia, Temperature_R, ChempakSI.English, Error_Code, 0, True, 1)
                                TempString = MinTimeString
                                If Error_Code = 0 Then
                                    Pressure_psia = Max
                                    PropertyValue = RENVEVIAGetChempakPropertyPT(2, Pressure_psia, Temperature_R, ChempakSI.English, Error_Code, 0, True, 1)
                                    TempString = MaxTimeString
                                End If

                        End Select
                        ' Error_Code 1 to 4 selects the low or high temperature or pressure text;
                        ' the limits CP_LowTemp, CP_HighTemp, CP_LowPressure and CP_HighPressure
                        ' are converted into the preferred units.
                        If Error_Code > 0 Then
                            If Warning01Occurred = False Then ' Inform the user that there are out of range values
                                CommonControls.AddBlankLineIfNeeded(FORMOutput.LST_GeneralWarnings)
                                Warning01Occurred = True
                                .Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Chempak temperature and/or pressure is out of range for the following") & ":")
                            End If
                            ' Print error string
                            TempDataPointString = ToSTR(PipeObj(PipeIndex).Number)
                            FORMOutput.WarningLevel = 3 ' WarningIndicatorEnum.warnOutputRedFlag
                            DataPointString = vbTab & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe") & " " & PipeObj(PipeIndex).NumberAndName(False, 1, True)

                            Select Case j
                                Case 1
                                    DataPointString = DataPointString & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Inlet") & ","
                                Case 2
                                    DataPointString = DataPointString & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Outlet") & ","
                            End Select

                            temp = Temperature_R
                            PresValue = Pressure_psia

                            Select Case Error_Code

                                Case 1  'temperature is too low

                                    VarString = COMPDATA.ParameterData.PreferredUnits(PropertyUnitIndex.Deg_R)

                                    DataPointString = DataPointString & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Actual Temperature") & " = " & ToSTR(ConvertTemperature(CSng(temp), "", VarString)) & " " & VarString & ", "
                                    DataPointString = DataPointString & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Minimum Range of Temperature") & " = " & ToSTR(ConvertTemperature(CP_LowTemp, "", VarString)) & " " & VarString

                                Case 2  'temperature is too high

                                    VarString = COMPDATA.ParameterData.PreferredUnits(PropertyUnitIndex.Deg_R)

                                    DataPointString = DataPointString & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Actual Temperature") & " = " & ToSTR(ConvertTemperature(CSng(temp), "", VarString)) & " " & VarString & ", "


                                    DataPointString = DataPointString & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Maximum Range of Temperature") & " = " & ToSTR(ConvertTemperature(CP_HighTemp, "", VarString)) & " " & VarString

                                Case 3  'pressure is too low

                                    VarString = COMPDATA.ParameterData.PreferredUnits(PropertyUnitIndex.Pressure_abs)

                                    DataPointString = DataPointString & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Actual Pressure") & " = " & ToSTR(ConvertPressure(CSng(PresValue), "", VarString, -1)) & " " & VarString & ", "
                                    DataPointString = DataPointString & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Minimum Range of Pressure") & " = " & ToSTR(ConvertPressure(CP_LowPressure, "", VarString, -1)) & " " & VarString
                                Case 4  'pressure is too high

                                    VarString = COMPDATA.ParameterData.PreferredUnits(PropertyUnitIndex.Pressure_abs)

                                    DataPointString = DataPointString & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Actual Pressure") & " = " & ToSTR(ConvertPressure(CSng(PresValue), "", VarString, -1)) & " " & VarString & ", "
                                    DataPointString = DataPointString & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Maximum Range of Pressure") & " = " & ToSTR(ConvertPressure(CP_HighPressure, "", VarString, -1)) & " " & VarString

                            End Select

                            ' For transient runs the time of the offending value is appended in
                            ' parentheses with the time format.
                            If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH) Then
                                DataPointString = DataPointString & " " & AddParen(TempString & " " & COMPDATA.OutputData.TimeFormat, False)
                            End If

                            .Items.Add(DataPointString)

                        End If

                    Next j
                End If
            Next i

        End With
    End Sub

    Friend Function CheckForUserPipeMaterials() As Integer
        '
        '   Check for material in databases
        '   error if needed

        Dim MatchID, SizeID, MaterialTypeID As Integer
        Dim i, PipeIndex, NumErrors As Integer
        Dim pipeIndexArray(), PipeMaterialNumberArray() As Integer
        Dim PipeAppendage() As String
        Dim lastMesage As Boolean
        Dim tempCurs As System.Windows.Forms.Cursor
        Dim infobox As InfoForm

        If EXE_Mode Then On Error Resume Next

        ' Batch runs skip the check and return 0.
        If BatchMode Then CheckForUserPipeMaterials = 0 : Exit Function

        NumErrors = 0

        lastMesage = False

        For PipeIndex = 1 To GlobalMod.MaxPipeIndex

            With PipeObj(PipeIndex)

                ' Check for blank materials
                If Not CommonStrings.EmptyString(.Material) Then

                    ' If text is entered edit is used, the index has not been assigned yet.
                    GetPipeMST(.Material, .Size, .MaterialType, MatchID, SizeID, MaterialTypeID)

                    ' A pipe with a non-empty material is counted when any of the material, size
                    ' or type lookups returns 0.
                    If (MatchID = 0 Or SizeID = 0 Or MaterialTypeID = 0) Then

                        NumErrors = NumErrors + 1

                        ' Pipe numbers and indices grow in step as 1-based parallel arrays, so the
                        ' sort below can reorder the numbers while keeping each index beside its
                        ' number.
                        ReDim Preserve PipeMaterialNumberArray(NumErrors)
                        ReDim Preserve pipeIndexArray(NumErrors)
                        PipeMaterialNumberArray(NumErrors) = .Number

                        pipeIndexArray(NumErrors) = PipeIndex

                    End If      'if MatchID = 0 ...

                End If          '   of if Material <> ""

            End With          '   PipeObj

        Next PipeIndex

        If NumErrors > 0 Then

            ' A visible global message form is hidden while the dialog is up and shown again after
            ' it closes.
            If FormGlobalMesssage.Visible Then
                FormGlobalMesssage.Visible = False
                lastMesage = True
            End If

            ' sort the pipe numbers for ordered listing
            Call CommonSort.Sort_Integer_Array_With_IntegerData(PipeMaterialNumberArray, pipeIndexArray, NumErrors, False)
            ReDim PipeAppendage(NumErrors)

            For i = 1 To NumErrors           '   for all the pipes

                With PipeObj(pipeIndexArray(i))
                    PipeAppendage(i) = .NumberAndName(True, 2, False) & " -- " & .Material & ", " & .Size & ", " & .MaterialType

                End With
            Next i          '   next material with missing database info

            ' The cursor is switched to the default for the dialog and restored afterwards.
            tempCurs = System.Windows.Forms.Cursor.Current
            System.Windows.Forms.Cursor.Current = Cursors.Default

            infobox = New InfoForm

            With infobox
                .LBL_Header.Text = "The material was not found in the databases for the following pipes."
                .ShowDataWithArray(0, 0, PipeAppendage, NumErrors, True, True)
            End With

            infobox.ShowDialog()

            If lastMesage Then
                FormGlobalMesssage.Visible = True
                FormGlobalMesssage.Refresh()
                lastMesage = False
            End If

            ' Any missing material returns -35; no errors return 0.
            CheckForUserPipeMaterials = -35
            System.Windows.Forms.Cursor.Current = tempCurs

        Else            'No errors

            CheckForUserPipeMaterials = 0

        End If

    End Function

    Friend Function fPowerLaw(ByRef PipeIndex As Integer, ByRef mdot As Double) As Single
    End Function

    ''' <summary>
    ''' For flags 1 to 4, fills ErrorString with the range limit converted from Rankine or psia into
    ''' the preferred units, and shows it when Display is True. Any other flag leaves ErrorString as
    ''' passed in and shows it as is.
    ''' </summary>
    Friend Sub ChempakError(ByRef ErrorFlag As Integer, ByRef ErrorString As String, ByRef Display As Boolean)

        Dim preferredUnits As String
        Dim tempValue As Single
        Dim orgUnits As String

        Select Case ErrorFlag

            Case Is = 1
                'temperature is too low

                preferredUnits = COMPDATA.ParameterData.PreferredUnits(PropertyUnitIndex.Deg_R)
                orgUnits = "Deg. R"

                tempValue = ConvertTemperature(CP_LowTemp, orgUnits, preferredUnits)
                ErrorString = "Temperature is below lower range of " & ToSTR(tempValue) & " " & preferredUnits

            Case Is = 2
                'temperature is too high
                preferredUnits = COMPDATA.ParameterData.PreferredUnits(PropertyUnitIndex.Deg_R)
                orgUnits = "Deg. R"

                tempValue = ConvertTemperature(CP_HighTemp, orgUnits, preferredUnits)
                ErrorString = "Temperature is above upper range of " & ToSTR(tempValue) & " " & preferredUnits

            Case Is = 3
                'pressure is too low
                preferredUnits = COMPDATA.ParameterData.PreferredUnits(PropertyUnitIndex.Pressure_abs)
                orgUnits = "psia"

                tempValue = ConvertPressure(CP_LowPressure, orgUnits, preferredUnits, -1)
                ErrorString = "Pressure is below lower range of " & ToSTR(tempValue) & " " & preferredUnits

            Case Is = 4
                'pressure is too high
                preferredUnits = COMPDATA.ParameterData.PreferredUnits(PropertyUnitIndex.Pressure_abs)
                orgUnits = "psia"

                tempValue = ConvertPressure(CP_HighPressure, orgUnits, preferredUnits, -1)
                ErrorString = "Pressure is above upper range of " & ToSTR(tempValue) & " " & preferredUnits

        End Select

        If Display Then
            ShowMessage(ErrorString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Resets the event-message count to 0 and drops the three time-ordered message arrays.
    ''' </summary>
    Friend Sub ClearTransientMessagesByTime()

        NumEventMessagesAllJcts = 0

        EventMessagesByTime = Nothing
        EventJctNumberByTime = Nothing
        EventMessagesActualTime = Nothing

    End Sub


    Friend Function CheckHeatTransferData() As Boolean

        Dim HeatTransferDisabled As InfoForm

        HeatTransferDisabled = New InfoForm

        CheckHeatTransferData = True
        Dim CntError As Integer = 0

    End Function
    ''' <summary>
    ''' Joins the junction's pipe numbers with commas, writing a pipe as negative when its signed
    ''' index is negative, e.g. "12,-7". LengthColumnText is raised to the length of the longest
    ''' number and returned by reference.
    ''' </summary>
    Friend Function ConnectPipeText(ByRef JctIndex As Integer, ByRef LengthColumnText As Integer) As String

        ConnectPipeText = ""

        Dim PipeNumberText As String
        Dim i As Integer

        With JctObj(JctIndex)
            '   add pipes if needed
            For i = 1 To .NumberOfPipes
                '   Collect the pipe tag from array.
                If .PipeIndexSigned(i) > 0 Then
                    PipeNumberText = ToSTR(PipeObj(.PipeIndex(i)).Number)
                ElseIf .PipeIndexSigned(i) < 0 Then

                    PipeNumberText = ToSTR(-PipeObj(.PipeIndex(i)).Number)
                End If
                '   Pipenumber can range from 5 to 13 digits depending on pipe tag increment
                If PipeNumberText.Length > LengthColumnText Then LengthColumnText = PipeNumberText.Length

                If i > 1 Then ConnectPipeText = ConnectPipeText & ","

                '   add the tag
                ConnectPipeText = ConnectPipeText & PipeNumberText

            Next i          '   for pipes coming out of the junction

        End With        'JctObj(JctIndex)

        ConnectPipeText = ConnectPipeText.Trim()

    End Function

    Friend Function ChempakFluidIndex() As Integer

        ChempakFluidIndex = 0

    End Function
    ''' <summary>
    ''' Adds a line to the iteration form's list, scrolls to the last item and processes pending
    ''' window messages so the list repaints; any exception is caught and ignored, so the caller
    ''' carries on.
    ''' </summary>
    Friend Sub AddMessageToIterateForm(ByRef NewMessage As String)

        Try

            With FORMIterate.LST_Message
                .Items.Add(NewMessage)
                .TopIndex = .Items.Count - 1
            End With

            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception


        End Try

    End Sub
    Friend Sub ChkPumpViscosityCorrections()

    End Sub

    Friend Sub CheckTimingParameters()

        If EXE_Mode Then On Error Resume Next

        ' The system life from the cost settings is compared with the simulated time, both in
        ' hours, only when a cost level is set and an XTS transient is being run.
        If Not (Optimization.CostSettings.CostLevel = COMPDATA.optCoefficientlevelEnum.CostNone) Then

            If XTSEnabled And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then

                'Put the error message in the General Warnings instead of in the Output Grid.
                Dim Life As Double = Optimization.CostSettings.SystemLife * Convert_To_hrs(Optimization.CostSettings.SystemLifeUnits)
                ' Example: 1000 time steps of 0.5 in hour units give 500 hours; a system life of
                ' 500 hours matches, so no caution is added.
                Dim XTSTime As Double = COMPDATA.TransientControl.TotalTimeSteps * COMPDATA.TransientControl.TimeStep * Convert_To_hrs(COMPDATA.TransientControl.TimeStepUnits)

                ' NearRealNumbers with 0.99999 decides whether the two agree; if not, a caution
                ' line is added and WarningLevel is set to 2.
                If Not CommonNumbers.NearRealNumbers(Life, XTSTime, 0.99999) Then

                    CommonControls.AddBlankLineIfNeeded(FORMOutput.LST_GeneralWarnings)
                    FORMOutput.LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "System Life specified in Cost Settings is different from the XTS time."))
                    FORMOutput.WarningLevel = 2

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Always returns True.
    ''' </summary>
    Friend Function ChkFluidSolids() As Boolean

        If EXE_Mode Then On Error Resume Next

        ChkFluidSolids = True   '   can do it, good

    End Function

    ''' <summary>
    ''' Clears the closed-by text on every junction except type 11 and on every pipe.
    ''' </summary>
    Friend Function ClearClosedByFlags()

        Dim JctIndex, PipeIndex As Integer

        For JctIndex = 1 To GlobalMod.MaxJctIndex

            With JctObj(JctIndex)
                If (.JctType <> 11) Then
                    .JctClosedBy = ""

                End If
            End With

        Next JctIndex

        For PipeIndex = 1 To GlobalMod.MaxPipeIndex

            With PipeObj(PipeIndex)
                .PipeClosedBy = ""
            End With

        Next PipeIndex
    End Function

    ''' <summary>
    ''' Returns group text only for discrete or dependent-design-case links, and only when the
    ''' optimization level is at least design case: "Not Grouped" for link data 0, otherwise the
    ''' pipe's common size group name. Every other case returns the N/A output text.
    ''' </summary>
    Friend Function GetPipeLinkCSGText(ByRef LocalOptFlag As optlevelEnum, ByRef LocalLinkData As Integer, ByRef PipeIndex As Integer) As String

        Select Case LocalOptFlag
            Case optlevelEnum.optlevelDiscrete    '   works only for common size groups
                If Optimization.OptimizationData.OptimizeLevel >= optlevelEnum.optlevelDesignCase Then
                    Select Case LocalLinkData
                        Case 0
                            GetPipeLinkCSGText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Not Grouped")
                        Case Else

                            GetPipeLinkCSGText = Optimization.GetPipeCommonSizeGroupName(PipeIndex)
                    End Select
                Else

                    GetPipeLinkCSGText = COMMON.GetSpecialOutputTextNA()

                End If
            Case optlevelEnum.optlevelDependentDesignCase    '   optlevelDependentDesignCase
                If Optimization.OptimizationData.OptimizeLevel >= optlevelEnum.optlevelDesignCase Then
                    Select Case LocalLinkData
                        Case 0

                            GetPipeLinkCSGText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Not Grouped")
                        Case Else

                            GetPipeLinkCSGText = Optimization.GetPipeCommonSizeGroupName(PipeIndex)
                    End Select

                Else

                    GetPipeLinkCSGText = COMMON.GetSpecialOutputTextNA()

                End If

            Case Else   '  not discrete or depcase..special numerical output
                GetPipeLinkCSGText = COMMON.GetSpecialOutputTextNA()
        End Select
    End Function

    ' obsolete...saved for now
    Friend Function GetPipeLinkText_DEAD(ByRef LocalOptFlag As optlevelEnum, ByRef LocalLinkData As Integer) As String


    End Function

    ' Dont allow pressure or temp change in pure fluid
    ' Dont allow temp change in mix fluid
    '
    Friend Sub CheckVariableDensityUse()

        Dim density As Single
        Dim pure As Boolean
        Dim problem As Boolean
        Dim fluidname As String
        Dim Buffer As String
        Dim densitytest As Boolean
        Dim warning01Occurred As Boolean
        Dim jct, leg As Integer

        ' Runs only when VariableProperties is 1.
        If COMPDATA.SystemData.VariableProperties <> 1 Then Exit Sub

        warning01Occurred = False

        ' Check for density changes at junctions

        For jct = 1 To GlobalMod.MaxJctIndex
            problem = False
            pure = True
            densitytest = False
            With JctObj(jct)
                For leg = 1 To .NumberOfPipes
                    ' The first open pipe at a junction (empty PipeClosedBy) sets the reference
                    ' density and fluid name. Each later open pipe flags a problem when its
                    ' density differs beyond NearRealNumbers 0.99999, and clears pure when its
                    ' fluid name differs.
                    If String.IsNullOrEmpty(PipeObj(.PipeIndex(leg)).PipeClosedBy) Then
                        If Not densitytest Then
                            density = PipeObj(.PipeIndex(leg)).rho
                            fluidname = PipeObj(.PipeIndex(leg)).FluidName
                            densitytest = True
                        ElseIf densitytest Then
                            If Not NearRealNumbers(density, PipeObj(.PipeIndex(leg)).rho, 0.99999) Then
                                problem = True
                            End If
                            If fluidname <> PipeObj(.PipeIndex(leg)).FluidName Then
                                pure = False
                            End If
                        End If
                    End If
                Next leg
                ' Junction type 19 is never flagged, and type 15 is flagged only when its pipes
                ' carry different fluids.
                If .JctType = 19 Then
                    problem = False
                ElseIf .JctType = 15 And pure Then
                    problem = False
                End If
                If problem Then
                    ' The first flagged junction sets WarningLevel to 2 and adds a blank line;
                    ' every flagged junction then adds its own caution.
                    If Not warning01Occurred Then
                        FORMOutput.WarningLevel = 2     'WarningIndicatorEnum.warnOutWarningOrange
                        FORMOutput.LST_GeneralWarnings.Items.Add("")
                    End If
                    Buffer = ("Junction xxxx has a density change across it. If this is due to a moving interface and not heat input or output then a Volume Balance junction is recommended.")
                    Buffer = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, Buffer, .NumberAndName(False, 1, True), "", "", "")
                    Buffer = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") & "*** " & Buffer
                    FORMOutput.LST_GeneralWarnings.Items.Add(Buffer)
                    warning01Occurred = True
                End If
            End With
        Next jct
        ' After all junctions, one explanatory line follows the cautions, prefixed by a tab and
        ' the application name.
        If warning01Occurred Then
            Buffer = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "performs mass balances at junctions. Moving interfaces require volume balances. Otherwise results will be incorrect.")
            Buffer = AFTAppName & " " & Buffer
            Buffer = vbTab & Buffer
            FORMOutput.LST_GeneralWarnings.Items.Add(Buffer)
        End If

    End Sub

    '***** friction routines for bingham, b-c, and power law fluids *****


    Friend Function fBinghamPlasticCalc(ByVal NRe As Double, ByVal NHe As Double) As Single

        ' Returns a friction factor for a Bingham plastic from Reynolds number NRe and Hedstrom
        ' number NHe by blending an iterated laminar value with a turbulent estimate.
        Dim FTurbLah, FLaminar As Double
        Dim TempError As Single
        Dim iteration As Long
        Dim tempDouble As Double
        Dim EpsilonOverD, tempD As Double

        Dim MaxCount As Long
        Dim Precision As Single
        Dim overallf As Double

        overallf = 0
        '   Newell, R.H. and V.D. Jones 1984 (Feb 6), "Friction Factors for
        '   Non-Newtonian,Generalized Laminar-Turbulent Flow
        '   of Bingham Plastics in Pipes,"Fluid/Particle Separations Journal,
        '   Vol 6, No 2, 1993 (May), p 73-78.

        'Laminar solution.
        FLaminar = 16 / NRe * (1 + 1 / 6 * (NHe / NRe))
        Precision = 0.000001
        TempError = 1
        iteration = 0
        MaxCount = 10000
        ' The laminar equation has the friction factor on both sides, so it is solved by
        ' fixed-point iteration starting from its first two terms. The change is measured relative
        ' to the previous value when that exceeds 1, and absolutely otherwise.
        Do While Not (TempError < Precision Or iteration > MaxCount)
            iteration = iteration + 1
            overallf = FLaminar
            FLaminar = 16 / NRe * (1 + 1 / 6 * (NHe / NRe) - 1 / 3 * ((NHe ^ 4) / ((overallf ^ 3) * NRe ^ 7)))
            If overallf > 1 Then
                TempError = Abs((FLaminar - overallf) / overallf)
            Else
                TempError = Abs(FLaminar - overallf)
            End If
        Loop
        ' If the cap is reached with the change still above ten times Precision, SolverError is
        ' set to the friction-factor convergence error, and the last value is still used.
        If iteration > MaxCount AndAlso TempError > Precision * 10 Then
            SolverError = SolverErrorEnum.FRICTION_FACTOR_CONVERGENCE_ERROR
        End If
        ' Multiplying by 4 moves the 16/NRe-based laminar value onto the 64/NRe scale.
        FLaminar = 4 * FLaminar

        'Turbulent solution
        tempDouble = -1.47 * (1 + 0.146 * Exp(-2.9 * (10 ^ -5) * NHe))

        ' The turbulent term, named EpsilonOverD, falls as NRe^0.193 and carries a
        ' Hedstrom-dependent power of ten.
        EpsilonOverD = 4 * (10 ^ tempDouble) / NRe ^ 0.193
        tempD = (1.7 + 40000 / NRe)

        ' When the turbulent term is under about 0.1% of the sum, the laminar value is used.
        ' Otherwise the two are combined as a power mean with exponent tempD = 1.7 + 40000/NRe
        ' (3.7 at NRe 20000), which leans toward the larger term. An infinite result or an
        ' exception falls back to the laminar value.
        If (EpsilonOverD / (FLaminar + EpsilonOverD)) < 0.001 Then
            FTurbLah = FLaminar
        Else
            Err.Clear()
            Try
                FTurbLah = ((((FLaminar) ^ tempD) + ((EpsilonOverD) ^ tempD)) ^ (1.0# / tempD))
                If Double.IsInfinity(FTurbLah) Then FTurbLah = FLaminar
            Catch ex As Exception
                FTurbLah = FLaminar
            End Try
        End If

        fBinghamPlasticCalc = FTurbLah

    End Function

#Region "Power Law Fluid Support"

    '
    '   Kakac, S., R.K. Shah, and W. Aung, Eds. 1987.Handbook of Single-Phase Convective Heat Transfer, John Wiley and Sons, New York 
    '   This reference had 6 friction factor calculations for power law fluids in smooth pipes.
    '   
    '   Friction factor calculation from Dodge and Metzner
    '
    Friend Function fPowerLawCalc(ByVal NRePL As Single, ByVal n As Single) As Single

        Dim TempError As Single
        Dim fturb, Ftrans, Ffring, f, fpl As Single
        Dim NRetrans As Single

        ' f is the laminar friction factor 64/NRePL for the power-law Reynolds number.
        f = 64 / NRePL

        ' Note:  For shear thinning fluids, n < 1 and fpl ranges above f at n = .1 to far below f at n = .9
        '        For shear thickening fluids, n > 1 and fpl ranges below f at n = 1.5 to far above f at n = 1.9
        ' These solutions (Dodge-Metzer) gets screwy for low n values ( < 0.6 or so) and retrun a value u 
        ' that is way off (negative)and returning 1/sqrt(u).  This returns NaN which kills the solver.

        fturb = 4 * (0.0682 * n ^ -0.5) / NRePL ^ (1 / (1.87 + 2.39 * n))
        Ftrans = 0.000716 * Exp(-5.24 * n) * NRePL ^ (0.414 + 0.757 * n)
        ' The transition Reynolds number rises as n falls: n = 0.6 gives 2100 + 875 × 0.4 = 2450.
        NRetrans = 2100 + 875 * (1 - n)
        TempError = NRePL - NRetrans
        ' More than 500 below the transition number, the laminar value is returned unchanged.
        If (TempError < -500) Then
            fPowerLawCalc = f
        Else
            ' Ffring = 1/(1 + 4^(−TempError)) switches from 0 to 1 around the transition: 0.5 at
            ' NRePL = NRetrans and 0.8 at one above. fpl blends laminar f with the −8 power mean
            ' of fturb and Ftrans, which follows the smaller of the two.
            Ffring = 1 / (1 + 4 ^ (-TempError))
            fpl = (1 - Ffring) * f + Ffring / (((fturb ^ -8) + (Ftrans ^ -8)) ^ (0.125))
            fPowerLawCalc = fpl
        End If

    End Function

    Friend Function HedstromNumber(ByVal PipeIndex As Integer) As Double
        '   Calculates the Hedstrom Number for fluids that have a yield stress

        Dim Density, Sy, Rc As Single

        With PipeObj(PipeIndex)

            ' The pipe's own density is used when positive; otherwise the system density converted
            ' to lbm/ft3.
            If .rho > 0 Then
                Density = .rho
            Else
                Density = COMPDATA.SystemData.Density * UNITS.Convert_To_lbm_ft3(COMPDATA.SystemData.DensityUnits)
            End If

            ' With VariableProperties 1 the pipe's own Bingham values are used, with 0 the
            ' system's.
            Select Case COMPDATA.SystemData.VariableProperties

                Case 1

                    Sy = .ViscosityData.SyBinghamSolver
                    Rc = .ViscosityData.RcBinghamSolver
                Case 0

                    With COMPDATA.SystemData.ViscosityData
                        Sy = .SyBinghamSolver
                        Rc = .RcBinghamSolver
                    End With

            End Select


            ' He = D²·ρ·Sy / Rc² with D the solver-reduced inner diameter in feet. Example: D 0.5,
            ' ρ 60, Sy 2 and Rc 0.1 give 0.25 × 60 × 2 / 0.01 = 3000.
            HedstromNumber = (.IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced) ^ 2) * Density * Sy / (Rc ^ 2)

        End With

    End Function

#End Region         '   power law fluid supprt

    ''' <summary>
    ''' Adds a critical warning and sets WarningLevel to 4 when three things hold: a maximum initial
    ''' cost is set (0 or more), the objective is non-monetary, and the original design's initial
    ''' cost, converted from US dollars into the limit's units, exceeds that maximum.
    ''' </summary>
    Private Sub DispGenCostConstraintWarning(ByVal LocalList As ListBox)

        Dim Message, SubTotalFormat As String
        Dim decString As COMPDATA.unitstyleEnum
        Dim InitialCost As Double

        If (Optimization.CostSettings.MaxInitialCost >= 0) And (Optimization.OptimizationData.ObjectiveCategory = Optimization.optobjCategoryEnum.optobjCatNonMonetary) Then
            'Flag if the original design's initial cost is greater than the max initial cost
            InitialCost = Optimization.OriginalDesignInitalCost * UNITS.Convert_From_USDollars(Optimization.CostSettings.MaxInitialCostUnits)
            If (InitialCost > Optimization.CostSettings.MaxInitialCost) Then
                decString = COMPDATA.OutputData.UnitStyle
                SubTotalFormat = BuildFormatString(COMPDATA.OutputData.SubtotalNumDecimal)
                Message = LanguageObj.GetLangString(LangGroupEnum.langgroupCONSTRAINTS, "Design Requirement Violated") & ": "
                Message = Message & LanguageObj.GetLangString(LangGroupEnum.langgroupCONSTRAINTS, "Maximum Initial Cost") & " -- "
                Message = Message & LanguageObj.GetLangString(LangGroupEnum.langgroupCONSTRAINTS, "Cost") & " = " & FormatCostValue(CSng(InitialCost), decString, -1, SubTotalFormat)
                Message = Message & " " & Optimization.CostSettings.MaxInitialCostUnits & "  "
                Message = Message & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Design Requirement") & " = " & FormatCostValue(Optimization.CostSettings.MaxInitialCost, decString, -1, SubTotalFormat)
                Message = Message & " " & Optimization.CostSettings.MaxInitialCostUnits & ")"
                LocalList.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING") & "*** " & Message)

                'If out of cost constraints, make the label's background red.
                FORMOutput.WarningLevel = 4

            End If     ' initial cost > max initial cost
        End If

    End Sub

    ''' <summary>
    ''' Returns the pipe's friction factor at mdot divided by its friction factor at a reference
    ''' flow of Density × input-reduced area × 1,000,000. That reference corresponds to a velocity
    ''' of one million in the same units, so the result is measured against a very high-flow value.
    ''' </summary>
    Private Function EquivalentLengthMultiplier(ByVal ipipe As Integer, ByVal mdot As Double) As Single

        Dim Density As Single
        Dim FlaminarStart As Single
        Dim areaPipe As Double
        Dim Kvis As Single

        With PipeObj(ipipe)
            'lb/ft3
            If .rho > 0 Then

                Density = .rho

            Else

                Density = 62.375

            End If

            Kvis = 1000000.0F
            areaPipe = Density * .Area(GlobalMod.diaChangeEnum.diaInputReduced) * Kvis

            FlaminarStart = SolveMod.f_factor(ipipe, areaPipe, -1, False, -1, False, -1)
            EquivalentLengthMultiplier = (SolveMod.f_factor(ipipe, mdot, -1, False, -1, True, -1) / FlaminarStart)

        End With
    End Function

    ''' <summary>
    ''' Turns the pipe's resistance curve into a head-loss multiplier. The velocity |mdot| / (ρ·A)
    ''' picks a curve value in percent; this is divided by 100 and by V²/(2gD) with g = 32.17404
    ''' ft/s². Example: D 1 ft, V 10 ft/s and 2% give 0.02 × 64.348 × 1 / 100 ≈ 0.0129.
    ''' </summary>
    Friend Function fNSLScaleUp(ByVal PipeIndex As Integer, ByVal mdot As Double) As Single

        '   default is hl mult for Nussbaum Slurry Line Scaleup of 1

        If EXE_Mode Then On Error Resume Next

        Dim Density, NSLVelocity As Single
        Dim NSLResistanceFactor, NSLMultiplier As Single

        With PipeObj(PipeIndex)
            ' Density falls back to the system density in lbm/ft3 when the pipe's own value is not
            ' positive.
            Density = If(.rho > 0, .rho, COMPDATA.SystemData.Density * Convert_To_lbm_ft3(COMPDATA.SystemData.DensityUnits))

            NSLVelocity = Abs(mdot) / (Density * .Area(GlobalMod.diaChangeEnum.diaSolverReduced))

            '  If NSLVelocity is zero (flow is zero), then multiplier = 1 always.
            If NSLVelocity > 0 Then

                ' The curve is read at the velocity; dividing by 100 turns the percent value into
                ' a fraction.
                NSLResistanceFactor = .NSLResistanceData.GetInterpolatedValue(NSLVelocity, 1, True, False, 0) / 100
                NSLMultiplier = NSLResistanceFactor * 2 * 32.17404 * .IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced) / (NSLVelocity ^ 2)

            Else

                NSLMultiplier = 1

            End If

            fNSLScaleUp = NSLMultiplier

        End With

    End Function

    ''' <summary>
    ''' A pump qualifies only with two or more configurations, at least one impeller diameter
    ''' differing from the first, and a positive RPM on at least one configuration. It also needs,
    ''' on at least one configuration, a user BEP with units or, for PowerType 0, efficiency data.
    ''' ImpellerError and BEPError are set True when that data is found. Non-pump junctions return
    ''' False.
    ''' </summary>
    Friend Function IsPumpOKForReliability(ByRef JctIndex As Integer) As Boolean
        '   Pump curves must have different impeller diameters, efficiency data and RPMs to do a reliability analysis.
        Dim GoodPump, ImpellerError, BEPError, RPMOK As Boolean
        Dim ImpellerDia As Single
        Dim i As Integer

        GoodPump = False
        ImpellerError = False
        BEPError = False
        RPMOK = False

        With JctObj(JctIndex)
            If .JctType = 17 Then ' pump
                With .JPump

                    If .NumConfigs >= 2 Then

                        For i = 1 To .NumConfigs
                            If (i = 1) Then
                                ImpellerDia = .PumpConfig(i).ImpellerDia
                            Else
                                If ImpellerDia <> .PumpConfig(i).ImpellerDia Then ImpellerError = True
                            End If

                            If (.PumpConfig(i).BEPUser > 0 And CommonStrings.UnitsExist(.PumpConfig(i).BEPUserUnits)) Then
                                BEPError = True
                            ElseIf (.PowerType = 0) Then
                                If .EfficiencyDataExists(i) Then
                                    BEPError = True
                                End If

                            End If

                            If .PumpConfig(i).RPM > 0 Then RPMOK = True
                        Next i
                    End If
                    If ImpellerError = True And BEPError = True And RPMOK = True Then
                        GoodPump = True
                    End If
                End With
            End If
        End With

        IsPumpOKForReliability = GoodPump

    End Function

    '   This function checks whether the equivalent length values being used by the NFPA (112) or DVGW (512)
    '   equations are valid for the pipes being used.  If there are warnings, they are printed.
    Friend Sub CheckEqLengthRange()
        Dim message As String
        Dim numitems As Integer = 0
        Dim firstitem As Integer = 0
        Dim PipeIndex As Integer

        ' Applies only to the equivalent-length loss methods. A pipe with at least one
        ' equivalent-length type is counted when its solver inner diameter in inches is below 1 or
        ' above 12, and the first such pipe is remembered for the message.
        Select Case COMPDATA.SystemData.AltLossFactorMethod
            Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric

                For PipeIndex = 1 To MaxPipeIndex
                    If PipeObj(PipeIndex).NumberOfEquivLengthTypes > 0 Then
                        ' Example: IDFeet 0.05 is 0.6 inch and is counted; 0.5 ft is 6 inches and
                        ' is not.
                        If (PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolver) * 12 < 1 Or PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolver) * 12 > 12) Then
                            numitems = numitems + 1
                            If numitems = 1 Then
                                firstitem = PipeIndex
                            End If
                        End If
                    End If
                Next

                ' One caution line names the first pipe and, when there are more, how many others;
                ' WarningLevel is set to 2.
                If numitems > 0 Then
                    If numitems = 1 Then
                        message = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "NFPA Equivalent Length tables are valid for 1 inch to 12 inch pipes. Pipe xxxx is out of this range.", PipeObj(firstitem).NumberAndName(True, 1, False))
                    Else
                        message = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "NFPA Equivalent Length tables are valid for 1 inch to 12 inch pipes. Pipe xxxx, and yyyy others, are out of this range.", PipeObj(firstitem).NumberAndName(True, 1, False), CStr(numitems - 1))
                    End If
                    CommonControls.AddBlankLineIfNeeded(FORMOutput.LST_GeneralWarnings)
                    message = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") & "*** " & message

                    FORMOutput.LST_GeneralWarnings.Items.Add(message)

                    FORMOutput.WarningLevel = 2     'warnOutWarningOrange
                End If

            Case Else

        End Select


    End Sub

    ''' <summary>
    ''' Scales the slurry resistance curve measured in a pipe of ScaleIDFeet (velocity, ft/s, against
    ''' head loss in percent of length) to a pipe of IDFeet and puts it in ResistanceData, as
    ''' fNSLScaleUp reads it. At equal wall shear and equal 8V/D, V scales with D and the gradient
    ''' with 1/D.
    ''' </summary>
    Friend Sub NSLCalcScaledCurve(ByVal ScaleIDFeet As Single, ByRef ScaleData As CRawDataSet, ByVal IDFeet As Double, ByRef ResistanceData As CRawDataSet, ByVal rho As Single)
        Dim PointIndex As Integer
        Dim Ratio As Double

        ' The target curve is created if it is Nothing and then emptied, so after the call it
        ' holds only the scaled points.
        If ResistanceData Is Nothing Then ResistanceData = New CRawDataSet
        ResistanceData.ClearAllXYData()
        ' Example: a scale pipe of 0.5 ft and a target of 1 ft give Ratio 2, so a point at 5 ft/s
        ' and 4% becomes 10 ft/s and 2%; points keep their count and order.
        Ratio = IDFeet / ScaleIDFeet
        For PointIndex = 1 To ScaleData.NumDataPoints
            ResistanceData.AddXYData(CSng(ScaleData.XValueSolverUnits(PointIndex) * Ratio), CSng(ScaleData.YValue(PointIndex) / Ratio))
        Next PointIndex
    End Sub

End Module
