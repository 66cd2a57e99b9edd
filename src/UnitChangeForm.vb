' Lets the user pick new display units for one output parameter column and then rewrites that
' column on the shared output form. Before the form is shown, the caller sets ObjType,
' OutputParameter, DisplayOrderIndex, ChangeColumn and SummaryGridIndex, and may also set
' FormUsage or UsesUnits. Load then fills LST_Units from the parameter's unit type and selects the
' current units. OK dispatches on ObjType to one Change routine. That routine stores the new units
' in the COMPDATA.OutputData display-order entry, rebuilds the cell values, reformats them against
' the column's absolute max and min, rewrites the header and calls ArrangeFormOutput. The steady
' and transient pipe, junction and summary grids fetch their values again from the results in the
' new units. The internal, optimization and heat-transfer grids instead convert the text already
' shown.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = AFT.VB6Helpers
Imports AFT

Partial Friend Class UnitChangeForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Read only in Load. When it is still False there, the form's ForeColor is reset to the system
	''' window-text colour before the values are loaded.
	''' </summary>
	Friend RENVEVIAListBoxesInitialized As Boolean = False
    ''' <summary>
    ''' Numeric code that picks which parameter collection, display-order array and grid this form
    ''' works on. Load_Values and BTN_UsePreferred handle 1, 2, 11, 12, 20, 27, 30, 31, 32 and 38,
    ''' and BTN_OK dispatches all of these except 27 and 38. In sizing/cost database usage, -1 and 0
    ''' pick the unit family instead.
    ''' </summary>
    Dim mvarObjType As Integer 'object type we are changing
	''' <summary>
	''' Defaults to output-grid usage, so a caller that never sets FormUsage gets the grid-changing
	''' behaviour.
	''' </summary>
	Dim mvarFormUsage As formusageEnum = formusageEnum.formUsageOutput
	
    ''' <summary>
    ''' Output usage (0) rewrites grids on OK. Sizing/cost database usage (1) only copies the chosen
    ''' unit name into LBL_Grid, and Load_Values gives it a smaller layout.
    ''' </summary>
    Private Enum formusageEnum
        formUsageOutput = 0
        formUsageSizingCostDB
    End Enum

    ''' <summary>
    ''' Index into the *OutputParams collection for the current ObjType (or SummaryGridIndex). It
    ''' supplies the header text, description and UnitType.
    ''' </summary>
    Friend OutputParameter As Integer 'output parameter index for ObjType being changed (also summary grid index)
    ''' <summary>
    ''' Index into the matching COMPDATA.OutputData.DisplayOrder* array. Each routine reads the old
    ''' OutputDisplayUnits and the ParamID from this entry and writes the new units back to it.
    ''' </summary>
    Friend DisplayOrderIndex As Integer 'index into display order array

    Friend LocalTabIndex As Integer 'tab index on output form (page curently on)
    ''' <summary>
    ''' Grid column rewritten by the junction, pipe, transient and summary routines. The
    ''' optimization and heat-transfer routines ignore it and use the grid's MouseDownCol instead.
    ''' </summary>
    Friend ChangeColumn As Integer
    ''' <summary>
    ''' Chooses both the GRDLST_Summary grid and the summary parameter collection when ObjType is
    ''' 20. Indices outside the eight pump, valve, hex and tank cases make every summary path exit
    ''' without changes.
    ''' </summary>
    Friend SummaryGridIndex As OutputForm.summarygridEnum
    ''' <summary>
    ''' Set only through the UsesUnits property, which also changes the layout.
    ''' </summary>
    Private mvarUsesUnits As Boolean 'True if units available, false if units not available; changed in Parameter Definition
    ''' <summary>
    ''' In EXE_Mode the setter runs under On Error Resume Next, so an error raised while assigning
    ''' is skipped rather than reported.
    ''' </summary>
    Friend Property ObjType() As Integer
        Get
            'return object type we are changing
            ObjType = mvarObjType
        End Get
        Set(ByVal Value As Integer)
            'set object type we are changing
            If EXE_Mode Then
                On Error Resume Next
            End If
            mvarObjType = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposed as Integer although it is backed by the enum. The value 0 selects output usage and 1
    ''' selects sizing/cost database usage. Any other integer is stored as it is and matches neither
    ''' branch that tests for sizing usage.
    ''' </summary>
    Public Property FormUsage() As Integer
        Get
            'return FormUsage
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As Integer)
            'set FormUsage
            If EXE_Mode Then
                On Error Resume Next
            End If
            mvarFormUsage = Value
        End Set
    End Property

    ''' <summary>
    ''' Only the False case changes the form. It turns the form into a read-only description box.
    ''' Setting True afterwards does not show the hidden controls again.
    ''' </summary>
    Friend Property UsesUnits() As Boolean
        Get
            'returns whether units are used
            UsesUnits = mvarUsesUnits
        End Get
        Set(ByVal Value As Boolean)
            'set whether units are used; change form if being called from parameter definition
            mvarUsesUnits = Value

            ' Hides the units list and the OK and preferred buttons. This leaves Cancel,
            ' relabelled Close, as the only way out.
            If Not Value Then
                LST_Units.Visible = False
                BTN_UsePreferred.Visible = False
                BTN_OK.Visible = False
                BTN_Cancel.Text = "Close"
                ' Moves Close to sit just under the grid label, because the list and OK button
                ' above it are now hidden.
                BTN_Cancel.Top = Me.LBL_Grid.Top + Me.LBL_Grid.Height
                ' New client height is the bottom of the button plus a margin equal to
                ' LBL_Description.Top (so the bottom gap matches the top gap), plus 4.
                Me.ClientSize = New System.Drawing.Size(Me.ClientSize.Width, BTN_Cancel.Top + BTN_Cancel.Height + LBL_Description.Top + 4)
                Me.Text = "Parameter Definition"
            End If
        End Set
    End Property

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' Callers can tell a dismissal from a change by this result. The selected list item is
        ' left untouched.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        ' In sizing/cost database usage no grid is touched. The chosen unit name is put into
        ' LBL_Grid, where it stays readable after the form closes. With nothing selected, the
        ' label keeps its earlier text.
        If mvarFormUsage = formusageEnum.formUsageSizingCostDB Then
            If LST_Units.SelectedIndex > -1 Then LBL_Grid.Text = LST_Units.Items(LST_Units.SelectedIndex).ToString
            Close()
        End If
        ' In sizing usage ObjType is -1 or 0, which matches none of these branches, so control
        ' falls through to the OK result. Each branch rewrites one grid on FORMOutput.
        If mvarObjType = 2 Then
            ChangePipeGrid()
        ElseIf mvarObjType = 31 Then
            ChangePipeTransientGrid()
        ElseIf mvarObjType = 1 Then
            ChangeJctGrid()
        ElseIf mvarObjType = 32 Then
            ChangeJctTransientGrid()
        ElseIf mvarObjType = 11 Then
            ChangePipeInternalGrid()
        ElseIf mvarObjType = 12 Then
            ChangePipeOptOutputGrid()
        ElseIf mvarObjType = 30 Then
            ChangePipeHTOutputGrid()
        ElseIf mvarObjType = 20 Then
            ChangeSummaryGrid()
        End If
        ' Set even when the Change routine returned early because the units were empty or
        ' unchanged. OK therefore does not by itself mean that a grid was rewritten.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()

    End Sub

    ''' <summary>
    ''' Refreshes one junction column in every junction tab. All junctions are listed in grid 0, and
    ''' each junction also has a row in the grid for its JctType, so every value is written twice.
    ''' Values are fetched again from the results in the new units instead of being converted from
    ''' the text shown.
    ''' </summary>
    Private Sub ChangeJctGrid()
        Dim MaxValue, MinValue As Single
        Dim pNumber, LastTab, Col, GridIndex, JctIndex, Row As Integer
        Dim Text, DisplayUnits As String
        Dim LastRow As Integer
        Dim OldDisplayUnits As String = COMPDATA.OutputData.DisplayOrderJct(DisplayOrderIndex).OutputDisplayUnits
        ' An empty stored unit string means the parameter has no units, so there is nothing to
        ' convert.
        If EmptyString(OldDisplayUnits) Then Exit Sub
        'get the new units
        DisplayUnits = If(String.IsNullOrEmpty(LST_Units.Text), "", LST_Units.Text.Trim())
        'don't continue if units not changed
        If OldDisplayUnits = DisplayUnits Then Exit Sub
        'store new unit change
        Col = ChangeColumn
        ' The new units are stored before the refresh so that later redraws of the output form use
        ' them too.
        COMPDATA.OutputData.DisplayOrderJct(DisplayOrderIndex).OutputDisplayUnits = DisplayUnits
        Dim FirstTab As Integer = 0
        LastTab = FORMOutput.TAB_JunctionOutput.TabPages.Count - 1
        pNumber = COMPDATA.OutputData.DisplayOrderJct(DisplayOrderIndex).ParamID
        ' Row count comes from grid 0 because only that grid holds every junction. JunctionValues
        ' is indexed by grid-0 row.
        LastRow = FORMOutput.GRDLST_JunctionOutput(0).Rows - 1
        Dim i As Integer
        Dim JunctionValues() As Double
        Dim w1, w2 As Integer
        ' Time step that matches the slider. For example, slider position 3 with Frequency 10
        ' gives time step 30.
        Dim TimeStepNumber As Integer = FORMOutput.SLD_TimeStep.Value * COMPDATA.TransientControl.Frequency
        Dim SolveMSFlag As Boolean

        'determine whether we need to get multi-scenario data
        If COMPDATA.OutputData.MultiScenDisplay = 0 And Not (FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeTransientXTS) Then
            SolveMSFlag = False
        Else
            SolveMSFlag = True
            OpenMSOutputFiles()
        End If

        ReDim JunctionValues(LastRow)
        'If a transient time is selected for the maximum time step get that information
        GetJctOutputVars(JunctionValues, pNumber, DisplayUnits, -1, True, TimeStepNumber, SolveMSFlag, 3)

        ' The absolute max and min of the whole column drive FormattedNumber, so every cell in the
        ' column gets a consistent number of decimals.
        Find_MaxMin_AbsoluteValues_In_Array(JunctionValues, LastRow, MaxValue, MinValue)

        ' Parks each tab grid on header row 0 at the target column. The write loop below then
        ' advances each grid's own Row cursor by one before writing, starting from row 1.
        For i = FirstTab To LastTab 'for each grid
            'get column of status grid being modified
            GridIndex = CInteger(CStr(FORMOutput.TAB_JunctionOutput.TabPages(i).Tag), False)
            If GridIndex >= 0 Then
                FORMOutput.GRDLST_JunctionOutput(GridIndex).Row = 0
                FORMOutput.GRDLST_JunctionOutput(GridIndex).Col = Col
            End If 'GridIndex >= 0
        Next i

        For Row = 1 To LastRow
            ' RowData on grid 0 holds the junction index. It is needed to pick the type grid for
            ' the second write.
            JctIndex = CInt(FORMOutput.GRDLST_JunctionOutput(0).RowData(Row))
            ' Values at or below the special-output threshold are flag codes, such as not
            ' applicable or no solution. They are rendered as text instead of numbers.
            If JunctionValues(Row) > GetSpecialOutputFlags(0, True) Then
                Text = FormattedNumber(JunctionValues(Row), MaxValue, MinValue, COMPDATA.OutputData.Digits)
            Else
                Text = GetSpecialOutputText(JunctionValues(Row))
            End If

            'index grid
            With FORMOutput.GRDLST_JunctionOutput(0)
                ' Grid 0 advances once for every junction, so its row always equals Row.
                .Row = .Row + 1
                .TextMatrix(.Row, Col) = Text
            End With
            'unindexed grid
            With FORMOutput.GRDLST_JunctionOutput(JctObj(JctIndex).JctType)
                ' A type grid advances only for junctions of its own type. The Nth junction of
                ' type T in grid 0 therefore lands in row N of grid T.
                .Row = .Row + 1
                .TextMatrix(.Row, Col) = Text
            End With
        Next Row

        'Put headers in
        For i = FirstTab To LastTab
            GridIndex = CInteger(CStr(FORMOutput.TAB_JunctionOutput.TabPages(i).Tag), False)
            If GridIndex >= 0 Then
                With FORMOutput.GRDLST_JunctionOutput(GridIndex)
                    .Row = 0
                    .Col = Col
                    ' With wrapping off the header is the single text with units. With wrapping
                    ' on, the code first measures the width the data alone needs (w1) and then the
                    ' width the bare parameter name needs (w2).
                    If COMPDATA.OutputData.WrapHeaders = 0 Then
                        .Text = COMPDATA.JctOutputParams(OutputParameter).HeaderText(DisplayUnits)
                    Else
                        .Text = ""
                        .AutoSizeCol(Col)
                        w1 = .ColumnCollection(.Col).Width
                        .Text = COMPDATA.JctOutputParams(OutputParameter).HeaderNoUnits
                        .AutoSizeCol(Col)
                        w2 = .ColumnCollection(.Col).Width
                        'if Headers don't fit in two lines, use three lines, but shorten the units names.
                        If w2 > w1 Then
                            .Text = COMPDATA.JctOutputParams(OutputParameter).HeaderText3Lines(DisplayUnits)
                        Else
                            .Text = COMPDATA.JctOutputParams(OutputParameter).HeaderText(DisplayUnits)
                        End If
                    End If

                    ' The final autosize fits the chosen header. The cursor is then cleared and
                    ' the view scrolled back to the first data row and column.
                    .AutoSizeCol(Col)
                    .Row = -1
                    .Col = -1
                    .TopRow = 1
                    .LeftCol = 1
                End With
            End If 'GridIndex >= 0
        Next i

        ' Closes the multi-scenario files opened above. This keeps the open and close paired for
        ' every path past the early exits.
        If SolveMSFlag Then CloseMSOutputFiles()
        ArrangeFormOutput()
    End Sub
    ''' <summary>
    ''' Refreshes one column of the single steady-state pipe grid. Values are fetched from the
    ''' results by grid row in the new units and formatted against the column's absolute max and
    ''' min.
    ''' </summary>
    Private Sub ChangePipeGrid()
        Dim MaxValue, MinValue As Single
        Dim PNumber, Col As Integer
        Dim Text, PipeDisplayUnits As String
        Dim LastRow As Integer
        Dim OldPipeDisplayUnits As String = COMPDATA.OutputData.DisplayOrderPipe(Me.DisplayOrderIndex).OutputDisplayUnits
        ' Empty stored units mean a unitless parameter, and unchanged units mean the shown text is
        ' already correct. Either way the routine returns before touching the grid or opening
        ' files.
        If EmptyString(OldPipeDisplayUnits) Then Exit Sub
        'get the new units
        PipeDisplayUnits = If(String.IsNullOrEmpty(LST_Units.Text), "", LST_Units.Text.Trim())
        'don't continue if units not changed
        If OldPipeDisplayUnits = PipeDisplayUnits Then Exit Sub
        'store new unit change
        Col = ChangeColumn
        ' Persisted before the grid is rebuilt, so later redraws use the new units.
        COMPDATA.OutputData.DisplayOrderPipe(DisplayOrderIndex).OutputDisplayUnits = PipeDisplayUnits
        PNumber = COMPDATA.OutputData.DisplayOrderPipe(DisplayOrderIndex).ParamID
        LastRow = FORMOutput.GRD_PipeOutput.Rows - 1
        Dim i As Integer
        Dim PipeValues() As Double
        Dim w1, w2 As Integer
        Dim VolFlowRateFormat As String
        Dim TimeStepNumber As Integer = FORMOutput.SLD_TimeStep.Value * COMPDATA.TransientControl.Frequency
        Dim SolveMSFlag As Boolean

        'determine whether we need to get multi-scenario data
        If COMPDATA.OutputData.MultiScenDisplay = 0 And Not (FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeTransientXTS) Then
            SolveMSFlag = False
        Else
            SolveMSFlag = True
            OpenMSOutputFiles()
        End If

        ' Sized by grid row, so PipeValues(i) belongs to grid row i.
        ReDim PipeValues(LastRow)
        'If a transient time is selected for the maximum time step get that information
        GetPipeOutputVars(PipeValues, PNumber, PipeDisplayUnits, -1, False, True, TimeStepNumber, SolveMSFlag, 3)

        Find_MaxMin_AbsoluteValues_In_Array(PipeValues, LastRow, MaxValue, MinValue)

        With FORMOutput.GRD_PipeOutput
            For i = 1 To LastRow
                ' ParamID 89 is always shown in scientific notation with Digits-1 decimals and
                ' skips the special-value text. For example, Digits 4 gives "0.000E+00", so 0.0123
                ' shows as "1.230E-02".
                If PNumber = 89 Then
                    VolFlowRateFormat = "0." & New String("0"c, COMPDATA.OutputData.Digits - 1) & "E+00"
                    Text = Format(PipeValues(i), VolFlowRateFormat)
                Else
                    ' Other parameters show flag values as text and format real values against the
                    ' column max and min.
                    If PipeValues(i) > GetSpecialOutputFlags(0, True) Then
                        Text = FormattedNumber(PipeValues(i), MaxValue, MinValue, COMPDATA.OutputData.Digits)
                    Else
                        Text = GetSpecialOutputText(PipeValues(i))
                    End If
                End If

                .TextMatrix(i, Col) = Text
            Next

            ' Header row 0 of the target column is selected so that the .Text writes below set the
            ' header.
            .Row = 0
            .Col = Col

            If COMPDATA.OutputData.WrapHeaders = 0 Then
                .Text = COMPDATA.PipeOutputParams(OutputParameter).HeaderText(PipeDisplayUnits)
            Else
                .Text = ""
                .AutoSizeCol(Col)
                w1 = .ColumnCollection(.Col).Width
                .Text = COMPDATA.PipeOutputParams(OutputParameter).HeaderNoUnits
                .AutoSizeCol(Col)
                w2 = .ColumnCollection(.Col).Width
                'if Headers don't fit in two lines, use three lines, but shorten the units names.
                If w2 > w1 Then
                    .Text = COMPDATA.PipeOutputParams(OutputParameter).HeaderText3Lines(PipeDisplayUnits)
                Else
                    .Text = COMPDATA.PipeOutputParams(OutputParameter).HeaderText(PipeDisplayUnits)
                End If

            End If

            .AutoSizeCol(Col)
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1
        End With
        If SolveMSFlag Then CloseMSOutputFiles()
        ArrangeFormOutput()

    End Sub
    ''' <summary>
    ''' Refreshes one column of a pump, valve, heat exchanger or tank summary grid, either steady or
    ''' transient. A steady grid is filled in one pass at the slider's time step. A transient grid
    ''' is filled once per saved time step, with each object taking a block of consecutive rows, one
    ''' row per saved time.
    ''' </summary>
    Private Sub ChangeSummaryGrid()
        Dim MaxValue, MinValue As Single
        Dim NumberRows As Integer
        Dim TimeIndexArray() As Integer
        Dim PNumber, FirstRowToPrint, Col As Integer
        Dim COP As COutputParam
        Dim Row2 As Integer
        Dim Text As String
        Dim DisplayUnits As String = If(String.IsNullOrEmpty(LST_Units.Text), "", LST_Units.Text.Trim())
        Col = ChangeColumn

        'get array of rows to use in GRDLST_Summary() for current SummaryGridIndex
        SolveMod.GetMSRowIndexForSummary(SummaryGridIndex, NumberRows, TimeIndexArray)

        Dim OldRow As Integer
        Dim OldDisplayUnits As String
        Dim RowNumber, TimeStep As Integer
        ' One slot per summary row, indexed from 1.
        Dim ValuesArray(NumberRows) As Double
        Dim w1, w2, Row, RowInc As Integer
        Dim SolveMSFlag As Boolean

        'determine whether we need to get multi-scenario data
        If COMPDATA.OutputData.MultiScenDisplay = 0 And Not (FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeTransientXTS) Then
            SolveMSFlag = False
        Else
            SolveMSFlag = True
            OpenMSOutputFiles()
        End If

        Select Case SummaryGridIndex
            Case OutputForm.summarygridEnum.summarygridPump

                COP = COMPDATA.PumpSumOutputParams(OutputParameter)
                OldDisplayUnits = COMPDATA.OutputData.DisplayOrderPumpSum(DisplayOrderIndex).OutputDisplayUnits
                'save the new Displayed unit type
                COMPDATA.OutputData.DisplayOrderPumpSum(DisplayOrderIndex).OutputDisplayUnits = DisplayUnits
                'set the paramid
                PNumber = COMPDATA.OutputData.DisplayOrderPumpSum(DisplayOrderIndex).ParamID
                ' In steady grids TimeStep and FirstRowToPrint are equal, so the time loop below
                ' runs exactly once, at the slider's time step.
                TimeStep = FORMOutput.SLD_TimeStep.Value * COMPDATA.TransientControl.Frequency
                FirstRowToPrint = FORMOutput.SLD_TimeStep.Value * COMPDATA.TransientControl.Frequency
                ' RowInc 1 and OldRow 0 make the write loop put object Row2 straight into grid row
                ' Row2.
                RowInc = 1
                OldRow = 0
            Case OutputForm.summarygridEnum.summarygridValve

                COP = COMPDATA.ValveSumOutputParams(OutputParameter)
                OldDisplayUnits = COMPDATA.OutputData.DisplayOrderValveSum(DisplayOrderIndex).OutputDisplayUnits
                'save the new Displayed unit type
                COMPDATA.OutputData.DisplayOrderValveSum(DisplayOrderIndex).OutputDisplayUnits = DisplayUnits
                'set the paramid
                PNumber = COMPDATA.OutputData.DisplayOrderValveSum(DisplayOrderIndex).ParamID
                TimeStep = FORMOutput.SLD_TimeStep.Value * COMPDATA.TransientControl.Frequency
                FirstRowToPrint = FORMOutput.SLD_TimeStep.Value * COMPDATA.TransientControl.Frequency
                RowInc = 1
                OldRow = 0

            Case OutputForm.summarygridEnum.summarygridHex

                COP = COMPDATA.HexSumOutputParams(OutputParameter)
                OldDisplayUnits = COMPDATA.OutputData.DisplayOrderHexSum(DisplayOrderIndex).OutputDisplayUnits
                'save the new Displayed unit type
                COMPDATA.OutputData.DisplayOrderHexSum(DisplayOrderIndex).OutputDisplayUnits = DisplayUnits
                'set the paramid
                PNumber = COMPDATA.OutputData.DisplayOrderHexSum(DisplayOrderIndex).ParamID
                TimeStep = FORMOutput.SLD_TimeStep.Value * COMPDATA.TransientControl.Frequency
                FirstRowToPrint = FORMOutput.SLD_TimeStep.Value * COMPDATA.TransientControl.Frequency
                RowInc = 1
                OldRow = 0

            Case OutputForm.summarygridEnum.summarygridTank

                COP = COMPDATA.TankSumOutputParams(OutputParameter)
                OldDisplayUnits = COMPDATA.OutputData.DisplayOrderTankSum(DisplayOrderIndex).OutputDisplayUnits
                'save the new Displayed unit type
                COMPDATA.OutputData.DisplayOrderTankSum(DisplayOrderIndex).OutputDisplayUnits = DisplayUnits
                'set the paramid
                PNumber = COMPDATA.OutputData.DisplayOrderTankSum(DisplayOrderIndex).ParamID
                TimeStep = FORMOutput.SLD_TimeStep.Value * COMPDATA.TransientControl.Frequency
                FirstRowToPrint = FORMOutput.SLD_TimeStep.Value * COMPDATA.TransientControl.Frequency
                RowInc = 1
                OldRow = 0

            Case OutputForm.summarygridEnum.summarygridPumpTrans

                COP = COMPDATA.PumpTransSumOutputParams(OutputParameter)
                OldDisplayUnits = COMPDATA.OutputData.DisplayOrderPumpTrans(DisplayOrderIndex).OutputDisplayUnits
                'save the new Displayed unit type
                COMPDATA.OutputData.DisplayOrderPumpTrans(DisplayOrderIndex).OutputDisplayUnits = DisplayUnits
                'set the paramid
                PNumber = COMPDATA.OutputData.DisplayOrderPumpTrans(DisplayOrderIndex).ParamID
                ' Transient grids are rewritten for every saved time, from 0 to TotalTimeSteps in
                ' steps of Frequency.
                TimeStep = 0
                FirstRowToPrint = COMPDATA.TransientControl.TotalTimeSteps
                RowInc = COMPDATA.TransientControl.Frequency
                ' OldRow is the number of saved times, which is also the height of each object's
                ' row block. For example, TotalTimeSteps 100 with Frequency 10 gives 11.
                OldRow = COMPDATA.TransientControl.TotalTimeSteps \ COMPDATA.TransientControl.Frequency + 1

            Case OutputForm.summarygridEnum.summarygridValveTrans

                COP = COMPDATA.ValveTransSumOutputParams(OutputParameter)
                OldDisplayUnits = COMPDATA.OutputData.DisplayOrderValveTrans(DisplayOrderIndex).OutputDisplayUnits
                'save the new Displayed unit type
                COMPDATA.OutputData.DisplayOrderValveTrans(DisplayOrderIndex).OutputDisplayUnits = DisplayUnits
                'set the paramid
                PNumber = COMPDATA.OutputData.DisplayOrderValveTrans(DisplayOrderIndex).ParamID
                TimeStep = 0
                FirstRowToPrint = COMPDATA.TransientControl.TotalTimeSteps
                RowInc = COMPDATA.TransientControl.Frequency
                OldRow = COMPDATA.TransientControl.TotalTimeSteps \ COMPDATA.TransientControl.Frequency + 1

            Case OutputForm.summarygridEnum.summarygridHexTrans

                COP = COMPDATA.HexTransSumOutputParams(OutputParameter)
                OldDisplayUnits = COMPDATA.OutputData.DisplayOrderHexTrans(DisplayOrderIndex).OutputDisplayUnits
                'save the new Displayed unit type
                COMPDATA.OutputData.DisplayOrderHexTrans(DisplayOrderIndex).OutputDisplayUnits = DisplayUnits
                'set the paramid
                PNumber = COMPDATA.OutputData.DisplayOrderHexTrans(DisplayOrderIndex).ParamID
                TimeStep = 0
                FirstRowToPrint = COMPDATA.TransientControl.TotalTimeSteps
                RowInc = COMPDATA.TransientControl.Frequency
                OldRow = COMPDATA.TransientControl.TotalTimeSteps \ COMPDATA.TransientControl.Frequency + 1

            Case OutputForm.summarygridEnum.summarygridTankTrans

                COP = COMPDATA.TankTransSumOutputParams(OutputParameter)
                OldDisplayUnits = COMPDATA.OutputData.DisplayOrderTankTrans(DisplayOrderIndex).OutputDisplayUnits
                'save the new Displayed unit type
                COMPDATA.OutputData.DisplayOrderTankTrans(DisplayOrderIndex).OutputDisplayUnits = DisplayUnits
                'set the paramid
                PNumber = COMPDATA.OutputData.DisplayOrderTankTrans(DisplayOrderIndex).ParamID
                TimeStep = 0
                FirstRowToPrint = COMPDATA.TransientControl.TotalTimeSteps
                RowInc = COMPDATA.TransientControl.Frequency
                OldRow = COMPDATA.TransientControl.TotalTimeSteps \ COMPDATA.TransientControl.Frequency + 1

            ' An unknown grid index leaves without storing anything, and closes any files opened
            ' above.
            Case Else
                If SolveMSFlag Then CloseMSOutputFiles()
                Exit Sub

        End Select
        ' The Select Case above has already stored the new units when these checks return.
        'don't continue if units not changed
        If EmptyString(OldDisplayUnits) OrElse OldDisplayUnits = DisplayUnits Then
            If SolveMSFlag Then CloseMSOutputFiles()
            Exit Sub
        End If

        Dim ViscousCorrections As Boolean
        Dim OutputParameterTemp As GlobalMod.pumpsumOutputEnum

        ' Row here is a solver time step, not a grid row. Grid rows come from Row2 and the block
        ' formula below.
        For Row = TimeStep To FirstRowToPrint Step RowInc

            Select Case SummaryGridIndex

                Case OutputForm.summarygridEnum.summarygridPump
                    'determines if existance of ViscousPumpCorrections
                    ViscousCorrections = SolveMod.ViscousPumpCorrectionsExist(0)
                    OutputParameterTemp = CType(PNumber, GlobalMod.pumpsumOutputEnum)
                    GetPumpSumOutputVars(NumberRows, TimeIndexArray, ValuesArray, OutputParameterTemp, DisplayUnits, -1, ViscousCorrections, True, Row, SolveMSFlag)
                    PNumber = OutputParameterTemp
                Case OutputForm.summarygridEnum.summarygridValve
                    GetValveSumOutputVars(NumberRows, TimeIndexArray, ValuesArray, PNumber, DisplayUnits, -1, True, Row, SolveMSFlag)
                Case OutputForm.summarygridEnum.summarygridHex
                    GetHexSumOutputVars(NumberRows, TimeIndexArray, ValuesArray, PNumber, DisplayUnits, -1, True, Row, SolveMSFlag)
                Case OutputForm.summarygridEnum.summarygridTank
                    GetTankSumOutputVars(NumberRows, TimeIndexArray, ValuesArray, PNumber, DisplayUnits, -1, True, Row, SolveMSFlag)
                Case OutputForm.summarygridEnum.summarygridPumpTrans
                    ViscousCorrections = SolveMod.ViscousPumpCorrectionsExist(0)
                    OutputParameterTemp = CType(PNumber, GlobalMod.pumpsumOutputEnum)
                    ' Transient cases pass 0 where the steady cases pass -1, and always pass False
                    ' for the multi-scenario flag.
                    GetPumpSumOutputVars(NumberRows, TimeIndexArray, ValuesArray, OutputParameterTemp, DisplayUnits, 0, ViscousCorrections, True, Row, False)
                    PNumber = OutputParameterTemp
                Case OutputForm.summarygridEnum.summarygridValveTrans
                    GetValveSumOutputVars(NumberRows, TimeIndexArray, ValuesArray, PNumber, DisplayUnits, 0, True, Row, False)
                Case OutputForm.summarygridEnum.summarygridHexTrans
                    GetHexSumOutputVars(NumberRows, TimeIndexArray, ValuesArray, PNumber, DisplayUnits, 0, True, Row, False)
                Case OutputForm.summarygridEnum.summarygridTankTrans
                    GetTankSumOutputVars(NumberRows, TimeIndexArray, ValuesArray, PNumber, DisplayUnits, 0, True, Row, False)
            End Select

            ' Max and min are found for each time step, so each time's values are formatted
            ' against that time's own range.
            Find_MaxMin_AbsoluteValues_In_Array(ValuesArray, NumberRows, MaxValue, MinValue)

            With FORMOutput.GRDLST_Summary(SummaryGridIndex)
                For Row2 = 1 To NumberRows
                    ' OldRow 0 marks a steady grid with one row per object. Otherwise the row is
                    ' the start of the object's block plus the index of the saved time.
                    If OldRow = 0 Then
                        RowNumber = Row2
                    Else
                        ' For example, with OldRow 11 and Frequency 10, object 2 at time step 30
                        ' goes to (2-1)*11 + 1 + 3 = row 15. Row 12 is that object's time-0 row.
                        RowNumber = (Row2 - 1) * OldRow + 1 + Row \ COMPDATA.TransientControl.Frequency
                    End If

                    ' Flag values become their text. Real values are formatted against this time
                    ' step's max and min.
                    If ValuesArray(Row2) > GetSpecialOutputFlags(0, True) Then
                        Text = FormattedNumber(ValuesArray(Row2), MaxValue, MinValue, COMPDATA.OutputData.Digits)
                    Else
                        Text = GetSpecialOutputText(ValuesArray(Row2))
                    End If

                    .TextMatrix(RowNumber, Col) = Text
                Next Row2

            End With
        Next Row

        With FORMOutput.GRDLST_Summary(SummaryGridIndex)
            .Row = 0
            .Col = Col

            ' Header choice matches the other grids: single header when wrapping is off, otherwise
            ' three lines when the bare name is wider than the data.
            If COMPDATA.OutputData.WrapHeaders = 0 Then
                .Text = COP.HeaderText(DisplayUnits)
            Else
                .Text = ""
                .AutoSizeCol(Col)
                w1 = .ColumnCollection(.Col).Width

                .Text = COP.HeaderNoUnits
                .AutoSizeCol(Col)
                w2 = .ColumnCollection(.Col).Width

                'if Headers don't fit in two lines, use three lines, but shorten the units names.
                If w2 > w1 Then
                    .Text = COP.HeaderText3Lines(DisplayUnits)
                Else
                    .Text = COP.HeaderText(DisplayUnits)
                End If

            End If

            ' Autosizes for the final header, then clears the cursor and scrolls back to the first
            ' data cell.
            .AutoSizeCol(Col)
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1
        End With

        If SolveMSFlag Then CloseMSOutputFiles()
        ArrangeFormOutput()

    End Sub

    Private Sub UnitChangeForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
        End If
    End Sub

    ''' <summary>
    ''' Prepares the form for the current ObjType and parameter. It puts the current header with
    ''' units into LBL_Grid and the description into LBL_Description, then loads the list with the
    ''' units of the parameter's unit type and selects the units in use now. In sizing usage it
    ''' rebuilds the layout and fills the list from a fixed unit family.
    ''' </summary>
    Private Sub Load_Values()
        'NOTE: when calling the Change Units form from the database page,
        '  its possible for the form load code to run twice after each use of the form when closing
        '  so always use Begin Bind and End Bind to avoid problems when running the form load code
        '  several times in succession.
        LST_Units.BindStart()
        LST_Units.BindEnd()

        Dim cp As COutputParam
        Dim DisplayUnits As String
        Dim Valid As Boolean
        Dim temp As Integer

        'changing Valid to True if changing ListBox_ListIndex for list box units list.
        Select Case mvarObjType
            Case 2
                'get values of Displayed output in grid currently on form
                DisplayUnits = COMPDATA.OutputData.DisplayOrderPipe(DisplayOrderIndex).OutputDisplayUnits
                With COMPDATA.PipeOutputParams(OutputParameter)
                    'set the label to the unit type
                    LBL_Grid.Text = .HeaderText(DisplayUnits)
                    'put the UOF short description in the upper label
                    LBL_Description.Text = .Description
                    'set the unit type to use
                    If .UnitType = -1 Then Exit Sub
                    LoadUnitsInList(LST_Units, .UnitType)
                    ' Selects the list entry that matches the units now shown. The OK handlers
                    ' later read LST_Units.Text as the new units.
                    Valid = Change_ListBox_ListIndex(LST_Units, DisplayUnits, False, False, False)
                End With
            Case 31
                DisplayUnits = COMPDATA.OutputData.DisplayOrderPipeTrans(DisplayOrderIndex).OutputDisplayUnits
                With COMPDATA.PipeTransOutputParams(OutputParameter)
                    'set the label to the unit type
                    LBL_Grid.Text = .HeaderText(DisplayUnits)
                    'put the UOF short description in the upper label
                    LBL_Description.Text = .Description
                    'set the unit type to use
                    If .UnitType = -1 Then Exit Sub
                    LoadUnitsInList(LST_Units, .UnitType)
                    Valid = Change_ListBox_ListIndex(LST_Units, DisplayUnits, False, False, False)
                End With
            Case 1
                DisplayUnits = COMPDATA.OutputData.DisplayOrderJct(DisplayOrderIndex).OutputDisplayUnits
                With COMPDATA.JctOutputParams(OutputParameter)
                    'set the label to the unit type
                    LBL_Grid.Text = .HeaderText(DisplayUnits)
                    'put the UOF short description in the upper label
                    LBL_Description.Text = .Description
                    'set the unit type to use
                    If .UnitType = -1 Then Exit Sub
                    LoadUnitsInList(LST_Units, .UnitType)
                    Valid = Change_ListBox_ListIndex(LST_Units, DisplayUnits, False, False, False)
                End With
            Case 32
                DisplayUnits = COMPDATA.OutputData.DisplayOrderJctTrans(DisplayOrderIndex).OutputDisplayUnits
                With COMPDATA.JctTransOutputParams(OutputParameter)
                    'set the label to the unit type
                    LBL_Grid.Text = .HeaderText(DisplayUnits)
                    'put the UOF short description in the upper label
                    LBL_Description.Text = .Description
                    'set the unit type to use
                    If .UnitType = -1 Then Exit Sub
                    LoadUnitsInList(LST_Units, .UnitType)
                    Valid = Change_ListBox_ListIndex(LST_Units, DisplayUnits, False, False, False)
                End With
            Case 11
                DisplayUnits = COMPDATA.OutputData.DisplayOrderPipeInternal(DisplayOrderIndex).OutputDisplayUnits
                With COMPDATA.PipeInternalParams(OutputParameter)
                    'set the label to the unit type
                    LBL_Grid.Text = .HeaderText(DisplayUnits)
                    'put the UOF short description in the upper label
                    LBL_Description.Text = .Description
                    'set the unit type to use
                    If .UnitType = -1 Then Exit Sub
                    LoadUnitsInList(LST_Units, .UnitType)
                    Valid = Change_ListBox_ListIndex(LST_Units, DisplayUnits, False, False, False)
                End With
            Case 12
                DisplayUnits = COMPDATA.OutputData.DisplayOrderPipeOpt(DisplayOrderIndex).OutputDisplayUnits
                With COMPDATA.PipeOptOutputParams(OutputParameter)
                    'set the label to the unit type
                    LBL_Grid.Text = .HeaderText(DisplayUnits)
                    'put the UOF short description in the upper label
                    LBL_Description.Text = .Description
                    'set the unit type to use
                    If .UnitType = -1 Then Exit Sub
                    LoadUnitsInList(LST_Units, .UnitType)
                    Valid = Change_ListBox_ListIndex(LST_Units, DisplayUnits, False, False, False)
                End With
            Case 30
                DisplayUnits = COMPDATA.OutputData.DisplayOrderPipeHT(DisplayOrderIndex).OutputDisplayUnits
                With COMPDATA.PipeHTOutputParams(OutputParameter)
                    'set the label to the unit type
                    LBL_Grid.Text = .HeaderText(DisplayUnits)
                    'put the UOF short description in the upper label
                    LBL_Description.Text = .Description
                    'set the unit type to use
                    If .UnitType = -1 Then Exit Sub
                    LoadUnitsInList(LST_Units, .UnitType)
                    Valid = Change_ListBox_ListIndex(LST_Units, DisplayUnits, False, False, False)
                End With
            ' Summary grids first pick the parameter object and current units by grid index, then
            ' share one labelling block through cp.
            Case 20
                Select Case SummaryGridIndex
                    Case OutputForm.summarygridEnum.summarygridPump
                        cp = COMPDATA.PumpSumOutputParams(OutputParameter)
                        DisplayUnits = COMPDATA.OutputData.DisplayOrderPumpSum(DisplayOrderIndex).OutputDisplayUnits
                    Case OutputForm.summarygridEnum.summarygridValve
                        cp = COMPDATA.ValveSumOutputParams(OutputParameter)
                        DisplayUnits = COMPDATA.OutputData.DisplayOrderValveSum(DisplayOrderIndex).OutputDisplayUnits
                    Case OutputForm.summarygridEnum.summarygridHex
                        cp = COMPDATA.HexSumOutputParams(OutputParameter)
                        DisplayUnits = COMPDATA.OutputData.DisplayOrderHexSum(DisplayOrderIndex).OutputDisplayUnits
                    Case OutputForm.summarygridEnum.summarygridTank
                        cp = COMPDATA.TankSumOutputParams(OutputParameter)
                        DisplayUnits = COMPDATA.OutputData.DisplayOrderTankSum(DisplayOrderIndex).OutputDisplayUnits

                    Case OutputForm.summarygridEnum.summarygridPumpTrans
                        cp = COMPDATA.PumpTransSumOutputParams(OutputParameter)
                        DisplayUnits = COMPDATA.OutputData.DisplayOrderPumpTrans(DisplayOrderIndex).OutputDisplayUnits
                    Case OutputForm.summarygridEnum.summarygridValveTrans
                        cp = COMPDATA.ValveTransSumOutputParams(OutputParameter)
                        DisplayUnits = COMPDATA.OutputData.DisplayOrderValveTrans(DisplayOrderIndex).OutputDisplayUnits
                    Case OutputForm.summarygridEnum.summarygridHexTrans
                        cp = COMPDATA.HexTransSumOutputParams(OutputParameter)
                        DisplayUnits = COMPDATA.OutputData.DisplayOrderHexTrans(DisplayOrderIndex).OutputDisplayUnits
                    Case OutputForm.summarygridEnum.summarygridTankTrans
                        cp = COMPDATA.TankTransSumOutputParams(OutputParameter)
                        DisplayUnits = COMPDATA.OutputData.DisplayOrderTankTrans(DisplayOrderIndex).OutputDisplayUnits
                    ' An unknown summary index returns before any label is set.
                    Case Else
                        Exit Sub
                End Select
                With cp
                    'set the label to the unit type
                    LBL_Grid.Text = .HeaderText(DisplayUnits)
                    'put the UOF short description in the upper label
                    LBL_Description.Text = .Description
                    'set the unit type to use
                    If .UnitType = -1 Then Exit Sub
                    LoadUnitsInList(LST_Units, .UnitType)
                    Valid = Change_ListBox_ListIndex(LST_Units, DisplayUnits, False, False, False)
                End With
            Case 27
                DisplayUnits = COMPDATA.OutputData.DisplayOrderSlurry(DisplayOrderIndex).OutputDisplayUnits
                With COMPDATA.SlurryOutputParams(OutputParameter)
                    'set the label to the unit type
                    LBL_Grid.Text = .HeaderText(DisplayUnits)
                    'put the UOF short description in the upper label
                    LBL_Description.Text = .Description
                    'set the unit type to use
                    If .UnitType = -1 Then Exit Sub
                    LoadUnitsInList(LST_Units, .UnitType)
                    Valid = Change_ListBox_ListIndex(LST_Units, DisplayUnits, False, False, False)
                End With
            Case 38
                DisplayUnits = COMPDATA.OutputData.DisplayOrderSlurryTrans(DisplayOrderIndex).OutputDisplayUnits
                With COMPDATA.SlurryTransOutputParams(OutputParameter)
                    'set the label to the unit type
                    LBL_Grid.Text = .HeaderText(DisplayUnits)
                    'put the UOF short description in the upper label
                    LBL_Description.Text = .Description
                    'set the unit type to use
                    If .UnitType = -1 Then Exit Sub
                    LoadUnitsInList(LST_Units, .UnitType)
                    Valid = Change_ListBox_ListIndex(LST_Units, DisplayUnits, False, False, False)
                End With
        End Select

        ' Sizing/cost database usage. ObjType -1 or 0 matches no case above, so the list holds
        ' only the family entries added here.
        If mvarFormUsage = UnitChangeForm.formusageEnum.formUsageSizingCostDB Then
            SetupFormForSizingCDBUsage()
            Dim UTF As CUnitFamily
            If ObjType = -1 Then
                UTF = UnitFamily(22)
                ' Entries are added in family order, and each carries its 1-based position in the
                ' family as item data.
                For temp = 1 To UnitFamily(22).NumUnits
                    LST_Units.AFTListAdd(UTF.UnitType(temp).Name, temp)
                Next
                UTF = Nothing
            ElseIf ObjType = 0 Then
                UTF = UnitFamily(35)
                For temp = 1 To UnitFamily(35).NumUnits
                    LST_Units.AFTListAdd(UTF.UnitType(temp).Name, temp)
                Next
                UTF = Nothing
            End If
        End If

        cp = Nothing
    End Sub

    ''' <summary>
    ''' Compact layout for sizing/cost database usage. The list and OK button move up into the
    ''' description area, and the labels and the preferred-units button are hidden.
    ''' </summary>
    Private Sub SetupFormForSizingCDBUsage()

        ' LBL_Grid is preset to "cancel". OK replaces it with the selected unit name, so after
        ' Cancel the label still reads "cancel".
        If ObjType = -1 Then
            LBL_Grid.Text = "cancel"
        ElseIf ObjType = 0 Then
            LBL_Grid.Text = "cancel"
        End If
        'Move the list box up to about where the Unit description label was
        LST_Units.Top = LBL_Description.Top
        BTN_OK.Top = LBL_Description.Top
        BTN_Cancel.Top = BTN_OK.Bottom + 5
        ' Fixed height that fits the moved list and the two stacked buttons.
        Me.Height = 140
        LBL_Description.Visible = False
        LBL_Grid.Visible = False
        BTN_UsePreferred.Visible = False
    End Sub

    ''' <summary>
    ''' A double-click acts like OK, so the change is applied with whatever item the double-click
    ''' left selected.
    ''' </summary>
    Private Sub LST_Units_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Units.DoubleClick
        'user double clicks a unit in the units change form - change the unit
        BTN_OK_Click(BTN_OK, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Refreshes one column of the transient pipe grid for every saved time step. Each shown pipe
    ''' has a block of NumberOfTransientTimes rows, one per saved time. Pipes whose ShowInOutput is
    ''' False have no block, and their results are replaced before the max/min scan.
    ''' </summary>
    Private Sub ChangePipeTransientGrid()
        Dim MaxValue, MinValue As Single
        Dim Text As String
        Dim PipeIndexArray() As Integer
        Dim RowNumber As Integer
        Dim PNumber, Column, Row, NextRow As Integer
        Dim PipeDisplayUnits As String
        Dim LastRowToPrint, NumberOfTransientTimes As Integer
        Dim OldPipeDisplayUnits As String = COMPDATA.OutputData.DisplayOrderPipeTrans(DisplayOrderIndex).OutputDisplayUnits
        If EmptyString(OldPipeDisplayUnits) Then Exit Sub
        'get the new units
        PipeDisplayUnits = If(String.IsNullOrEmpty(LST_Units.Text), "", LST_Units.Text.Trim())
        'don't continue if units not changed
        If OldPipeDisplayUnits = PipeDisplayUnits Then Exit Sub
        'store new unit change
        Column = ChangeColumn
        COMPDATA.OutputData.DisplayOrderPipeTrans(DisplayOrderIndex).OutputDisplayUnits = PipeDisplayUnits
        PNumber = COMPDATA.OutputData.DisplayOrderPipeTrans(DisplayOrderIndex).ParamID
        LastRowToPrint = 0
        Dim PipeIndex As Integer
        Dim PipeValues() As Double
        Dim w1, w2 As Integer
        Dim VolFlowRateFormat As String
        Dim TimeStep As Integer

        ' PipeIndexFromRow maps grid order to pipe index. Only hidden pipes are collected here,
        ' into a 1-based array that grows one slot at a time.
        For Row = 1 To MaxPipeIndex
            PipeIndex = PipeIndexFromRow(Row)
            If Not PipeObj(PipeIndex).ShowInOutput Then
                LastRowToPrint += 1
                ReDim Preserve PipeIndexArray(LastRowToPrint)
                PipeIndexArray(LastRowToPrint) = PipeIndex
            End If
        Next Row

        ' Multi-scenario files are always opened here, because every fetch below passes True for
        ' that flag.
        OpenMSOutputFiles()
        ' Number of saved times and the height of each pipe's row block. For example,
        ' TotalTimeSteps 50 with Frequency 5 gives 11.
        NumberOfTransientTimes = COMPDATA.TransientControl.TotalTimeSteps \ COMPDATA.TransientControl.Frequency + 1

        'Change the column unit within each each row of grid
        With FORMOutput.GRD_TransientPipeOutput
            For TimeStep = 0 To COMPDATA.TransientControl.TotalTimeSteps Step COMPDATA.TransientControl.Frequency

                ' Values are indexed by pipe index rather than grid row, so the array is
                ' re-created at full pipe size for every time step.
                ReDim PipeValues(MaxPipeIndex)
                'CALL Get Results
                GetPipeOutputVars(PipeValues, PNumber, PipeDisplayUnits, 0, False, True, TimeStep, True, 3)

                For Row = 1 To LastRowToPrint
                    ' Hidden pipes get the fixed value -1.0E+30 in place of their fetched result
                    ' before the max/min scan.
                    PipeValues(PipeIndexArray(Row)) = -1.0E+30
                Next

                Find_MaxMin_AbsoluteValues_In_Array(PipeValues, MaxPipeIndex, MaxValue, MinValue)
                NextRow = 0
                For Row = 1 To MaxPipeIndex
                    PipeIndex = PipeIndexFromRow(Row)
                    If PipeObj(PipeIndex).ShowInOutput Then
                        NextRow += 1
                        ' For example, with 11 saved times the third shown pipe at time step 20
                        ' with Frequency 10 goes to (3-1)*11 + 1 + 2 = row 25.
                        RowNumber = (NextRow - 1) * NumberOfTransientTimes + 1 + TimeStep \ COMPDATA.TransientControl.Frequency
                        If PNumber = 89 Then
                            VolFlowRateFormat = "0." & New String("0"c, COMPDATA.OutputData.Digits - 1) & "E+00"
                            Text = Format(PipeValues(PipeIndex), VolFlowRateFormat)
                        Else
                            If PipeValues(PipeIndex) > GetSpecialOutputFlags(0, True) Then
                                Text = FormattedNumber(PipeValues(PipeIndex), MaxValue, MinValue, COMPDATA.OutputData.Digits)
                            ElseIf PipeObj(PipeIndex).SolutionStatus <> 0 Then
                                Text = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "No Solution", "", "", "", "")
                            Else
                                Text = GetSpecialOutputText(PipeValues(PipeIndex))
                            End If
                        End If
                    End If
                    ' Runs for every pipe in the list order, including hidden ones. RowNumber and
                    ' Text then still hold the values from the last shown pipe.
                    .TextMatrix(RowNumber, Column) = Text
                Next Row
            Next TimeStep

            'Put headers in
            .Row = 0
            .Col = Column
            If COMPDATA.OutputData.WrapHeaders = 0 Then
                .Text = COMPDATA.PipeTransOutputParams(OutputParameter).HeaderText(PipeDisplayUnits)
            Else
                .Text = ""
                .AutoSizeCol(Column)
                w1 = .ColumnCollection(.Col).Width
                .Text = COMPDATA.PipeTransOutputParams(OutputParameter).HeaderNoUnits
                .AutoSizeCol(Column)
                w2 = .ColumnCollection(.Col).Width
                'if Headers don't fit in two lines, use three lines, but shorten the units names.
                If w2 > w1 Then
                    .Text = COMPDATA.PipeTransOutputParams(OutputParameter).HeaderText3Lines(PipeDisplayUnits)
                Else
                    .Text = COMPDATA.PipeTransOutputParams(OutputParameter).HeaderText(PipeDisplayUnits)
                End If
            End If

            .AutoSizeCol(Column)
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1

        End With
        ' Pairs with the unconditional open above.
        CloseMSOutputFiles()
        ArrangeFormOutput()

    End Sub
    ''' <summary>
    ''' Junction version of the transient refresh. Only junctions with ShowInOutput get a row block,
    ''' one row per saved time. Hidden junctions' results are replaced before the max/min scan, and
    ''' every saved time step is fetched with multi-scenario files open.
    ''' </summary>
    Private Sub ChangeJctTransientGrid()
        Dim JctIndexArray() As Integer
        Dim MaxValue, MinValue As Single
        Dim Text As String
        Dim RowNumber As Integer
        Dim PNumber, Column, row, JctIndex, NextRow As Integer
        Dim JctDisplayUnits As String
        Dim LastRow, NumberOfTransientTimes As Integer
        Dim OldJctDisplayUnits As String = COMPDATA.OutputData.DisplayOrderJctTrans(DisplayOrderIndex).OutputDisplayUnits
        If EmptyString(OldJctDisplayUnits) Then Exit Sub
        'get the new units
        JctDisplayUnits = If(String.IsNullOrEmpty(LST_Units.Text), "", LST_Units.Text.Trim())
        'don't continue if units not changed
        If OldJctDisplayUnits = JctDisplayUnits Then Exit Sub
        'store new unit change
        Column = ChangeColumn
        COMPDATA.OutputData.DisplayOrderJctTrans(DisplayOrderIndex).OutputDisplayUnits = JctDisplayUnits
        PNumber = COMPDATA.OutputData.DisplayOrderJctTrans(DisplayOrderIndex).ParamID
        LastRow = 0
        Dim JunctionValues() As Double
        Dim w1, w2, TimeStep As Integer

        'number of junctions that do not have time histories by row
        For row = 1 To MaxJctIndex
            JctIndex = JctIndexFromRow(row)
            If Not JctObj(JctIndex).ShowInOutput Then
                LastRow += 1
                ReDim Preserve JctIndexArray(LastRow)
                JctIndexArray(LastRow) = JctIndex
            End If
        Next row

        OpenMSOutputFiles()
        ' Row-block height: one row per saved time from 0 to TotalTimeSteps.
        NumberOfTransientTimes = COMPDATA.TransientControl.TotalTimeSteps \ COMPDATA.TransientControl.Frequency + 1

        With FORMOutput.GRD_JunctionTransient

            For TimeStep = 0 To COMPDATA.TransientControl.TotalTimeSteps Step COMPDATA.TransientControl.Frequency
                ' Indexed by junction index, so it is sized to MaxJctIndex and re-created for each
                ' time step.
                ReDim JunctionValues(MaxJctIndex)
                'CALL Get Results
                GetJctOutputVars(JunctionValues, PNumber, JctDisplayUnits, 0, True, TimeStep, True, 3)

                'blanks out all junctions that are not shown
                For row = 1 To LastRow
                    JunctionValues(JctIndexArray(row)) = -1.0E+30
                Next

                'Input junction values into grid
                Find_MaxMin_AbsoluteValues_In_Array(JunctionValues, MaxJctIndex, MaxValue, MinValue)

                NextRow = 0
                For row = 1 To MaxJctIndex
                    JctIndex = JctIndexFromRow(row)
                    If JctObj(JctIndex).ShowInOutput Then
                        NextRow += 1
                        ' Shown junction number NextRow owns rows
                        ' (NextRow-1)*NumberOfTransientTimes+1 onward, and the saved-time index is
                        ' added to that start.
                        RowNumber = (NextRow - 1) * NumberOfTransientTimes + 1 + TimeStep \ COMPDATA.TransientControl.Frequency

                        If JunctionValues(JctIndex) > GetSpecialOutputFlags(0, True) Then
                            Text = FormattedNumber(JunctionValues(JctIndex), MaxValue, MinValue, COMPDATA.OutputData.Digits)
                        ElseIf JctObj(JctIndex).SolutionStatus <> 0 Then
                            Text = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "No Solution", "", "", "", "")
                        Else
                            Text = GetSpecialOutputText(JunctionValues(JctIndex))
                        End If
                    End If
                    ' Reached for hidden junctions too, and then writes the last shown junction's
                    ' RowNumber and Text again.
                    .TextMatrix(RowNumber, Column) = Text
                Next row
            Next TimeStep

            'Put headers in
            .Row = 0
            .Col = Column
            If COMPDATA.OutputData.WrapHeaders = 0 Then
                .Text = COMPDATA.JctTransOutputParams(OutputParameter).HeaderText(JctDisplayUnits)
            Else
                .Text = ""
                .AutoSizeCol(Column)
                w1 = .ColumnCollection(.Col).Width
                .Text = COMPDATA.JctTransOutputParams(OutputParameter).HeaderNoUnits
                .AutoSizeCol(Column)
                w2 = .ColumnCollection(.Col).Width
                'if Headers don't fit in two lines, use three lines, but shorten the units names.
                If w2 > w1 Then
                    .Text = COMPDATA.JctTransOutputParams(OutputParameter).HeaderText3Lines(JctDisplayUnits)
                Else
                    .Text = COMPDATA.JctTransOutputParams(OutputParameter).HeaderText(JctDisplayUnits)
                End If

            End If

            .AutoSizeCol(Column)
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1

        End With 'JunctionTransient
        CloseMSOutputFiles()
        ArrangeFormOutput()

    End Sub
    ''' <summary>
    ''' Converts the internal pipe column in place, without fetching results again. Each cell's
    ''' shown text is parsed and converted from the old units to the new, then all cells are
    ''' reformatted against the new absolute max and min. The converted value therefore carries only
    ''' the precision of the text that was shown.
    ''' </summary>
    Private Sub ChangePipeInternalGrid()
        Dim ValueMax, ValueMin As Single
        Dim ConversionFactor As Single
        Dim col As Integer
        Dim DisplayUnits, StrTemp As String
        Dim CurrentDisplayUnits As String = COMPDATA.OutputData.DisplayOrderPipeInternal(DisplayOrderIndex).OutputDisplayUnits
        ' Empty units mean a unitless parameter. Equal units make conversion needless. Both return
        ' before the grid is touched.
        If EmptyString(CurrentDisplayUnits) Then Exit Sub
        DisplayUnits = If(String.IsNullOrEmpty(LST_Units.Text), "", LST_Units.Text.Trim())
        If CurrentDisplayUnits = DisplayUnits Then Exit Sub
        col = ChangeColumn
        COMPDATA.OutputData.DisplayOrderPipeInternal(DisplayOrderIndex).OutputDisplayUnits = DisplayUnits
        'ConversionFactor is the conversion factor for the field units to the new units
        ConversionFactor = UNITS.GetConversionFactor(COMPDATA.PipeInternalParams(OutputParameter).UnitType, CurrentDisplayUnits, DisplayUnits)
        Dim x, i, w1, w2 As Integer
        Dim CurrPressure As Single

        With FORMOutput.GRD_PipeInternal

            Dim NumberRows As Integer = .Rows - 1
            Dim ValuesArray(NumberRows) As Double

            For i = 1 To NumberRows
                StrTemp = .TextMatrix(i, col)
                ' Localized status strings are mapped back to their flag codes. This lets them
                ' pass through the reformat below and come out as the same text.
                Select Case StrTemp
                    Case LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "N/A", "", "", "", "")
                        ValuesArray(i) = GetSpecialOutputFlags(3, False)
                    Case LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "No Solution", "", "", "", "")
                        ValuesArray(i) = GetSpecialOutputFlags(4, False)
                    Case LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See General", "", "", "", "")
                        ValuesArray(i) = GetSpecialOutputFlags(1, False)
                    Case LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See Losses", "", "", "", "")
                        ValuesArray(i) = GetSpecialOutputFlags(2, False)
                    Case Else
                        Select Case COMPDATA.PipeInternalParams(OutputParameter).UnitType
                            ' These unit types go through the pressure converter rather than a
                            ' plain multiplier.
                            Case 6, 11, 12
                                ' Thousands separators are removed first so that text such as
                                ' "1,234.5" parses as one number.
                                CurrPressure = CSingle(StripThousandSep(StrTemp), False, False)
                                ValuesArray(i) = UNITS.ConvertPressure(CurrPressure, CurrentDisplayUnits, DisplayUnits, -1)
                            ' Temperature goes through its own converter rather than the plain
                            ' multiplier.
                            Case 7
                                CurrPressure = CSingle(StripThousandSep(StrTemp), False, False)
                                ValuesArray(i) = UNITS.ConvertTemperature(CurrPressure, CurrentDisplayUnits, DisplayUnits)
                            Case 5
                                ' For unit type 5 under database source 2, 3 or 6 with
                                ' concentration balance on, a conversion to or from a
                                ' standard/normal flow unit depends on the fluid concentrations.
                                ' These are set first and the factor is computed again.
                                If (COMPDATA.SystemData.DatabaseSource = 2 Or COMPDATA.SystemData.DatabaseSource = 3 Or COMPDATA.SystemData.DatabaseSource = 6) And COMPDATA.SolutionData.ConcentrationBalance Then
                                    If UNITS.IsStdNormFlow(CurrentDisplayUnits) Or UNITS.IsStdNormFlow(DisplayUnits) Then
                                        ' Set concentrations using the number of pure chempak components
                                        x = 1
                                        Chempak.AFTSetConcentrations(SolveMod.GetNumberOfPureChempakRefpropFluids(), x, COMPDATA.objtypesEnum.objtypePipe, COMPDATA.SolutionData.ConcentrationBalance)

                                        ' the conversion factor must change if the concentration was used to convert to 'std - flow'
                                        ConversionFactor = UNITS.GetConversionFactor(COMPDATA.PipeInternalParams(OutputParameter).UnitType, CurrentDisplayUnits, DisplayUnits)
                                    End If
                                End If
                                ValuesArray(i) = ConversionFactor * CSingle(StripThousandSep(StrTemp), False, False)
                            Case Else
                                ValuesArray(i) = ConversionFactor * CSingle(StripThousandSep(StrTemp), False, False)
                        End Select
                End Select
            Next i
            ' Max and min over the converted column pick the decimal places for the reformatted
            ' text.
            Find_MaxMin_AbsoluteValues_In_Array(ValuesArray, NumberRows, ValueMax, ValueMin)

            For i = 1 To NumberRows
                ' Flag codes come back out as their special text. Numbers are formatted with the
                ' configured digit count.
                If ValuesArray(i) > GetSpecialOutputFlags(0, True) Then
                    .TextMatrix(i, col) = FormattedNumber(ValuesArray(i), ValueMax, ValueMin, COMPDATA.OutputData.Digits)
                Else
                    .TextMatrix(i, col) = GetSpecialOutputText(ValuesArray(i))
                End If
            Next i

            .Row = 0
            .Col = col
            If COMPDATA.OutputData.WrapHeaders = 0 Then
                .Text = COMPDATA.PipeInternalParams(OutputParameter).HeaderText(DisplayUnits)
            Else
                .Text = ""
                ' Same header width test as the other grids, but it autosizes the current column
                ' through .Col.
                .AutoSizeCol(.Col)
                w1 = .ColumnCollection(.Col).Width
                .Text = COMPDATA.PipeInternalParams(OutputParameter).HeaderNoUnits
                .AutoSizeCol(.Col)
                w2 = .ColumnCollection(.Col).Width
                'if Headers don't fit in two lines, use three lines, but shorten the units names.
                If w2 > w1 Then
                    .Text = COMPDATA.PipeInternalParams(OutputParameter).HeaderText3Lines(DisplayUnits)
                Else
                    .Text = COMPDATA.PipeInternalParams(OutputParameter).HeaderText(DisplayUnits)
                End If

            End If
            .AutoSizeCol(.Col)
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1

        End With 'PipeInternal

        ArrangeFormOutput()
    End Sub
    ''' <summary>
    ''' Converts the pipe optimization column in place by parsing its shown text. The column comes
    ''' from the grid's last mouse-down and not from ChangeColumn. Unlike the other routines, it has
    ''' no early exit when the new units equal the old.
    ''' </summary>
    Private Sub ChangePipeOptOutputGrid()
        ' Fixes the working column first. Every later .Text read and write addresses the cell at
        ' this column and whichever row is set.
        FORMOutput.GRD_PipeOptOutput.Col = FORMOutput.GRD_PipeOptOutput.MouseDownCol
        Dim ConversionFactor, ValueMax, ValueMin As Single
        ' The new units are read before the old ones are fetched and replaced below.
        Dim PipeDisplayUnits As String = If(String.IsNullOrEmpty(LST_Units.Text), "", LST_Units.Text.Trim())
        Dim OldPipeDisplayUnits As String = COMPDATA.OutputData.DisplayOrderPipeOpt(DisplayOrderIndex).OutputDisplayUnits
        ' Only empty old units stop the routine. It stores the new units before converting.
        If EmptyString(OldPipeDisplayUnits) Then Exit Sub
        'save the new Displayed unit type
        COMPDATA.OutputData.DisplayOrderPipeOpt(DisplayOrderIndex).OutputDisplayUnits = PipeDisplayUnits

        ConversionFactor = UNITS.GetConversionFactor(COMPDATA.PipeOptOutputParams(OutputParameter).UnitType, OldPipeDisplayUnits, PipeDisplayUnits)
        Dim i, w1, w2 As Integer
        Dim CurrPressure As Single
        Dim TempText As String

        With FORMOutput.GRD_PipeOptOutput
            Dim NumberRows As Integer = .Rows - 1
            Dim ValuesArray(NumberRows) As Double

            For i = 1 To NumberRows
                ' The row cursor selects the cell, so .Text reads row i of the mouse-down column.
                .Row = i
                TempText = .Text
                Select Case TempText
                    ' The not-applicable text comes from GetSpecialOutputTextNA here, while the
                    ' other status texts come from the language object.
                    Case GetSpecialOutputTextNA()
                        ValuesArray(i) = GetSpecialOutputFlags(3, False)
                    Case LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "No Solution", "", "", "", "")
                        ValuesArray(i) = GetSpecialOutputFlags(4, False)
                    Case LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See General", "", "", "", "")
                        ValuesArray(i) = GetSpecialOutputFlags(1, False)
                    Case LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See Losses", "", "", "", "")
                        ValuesArray(i) = GetSpecialOutputFlags(2, False)
                    Case Else
                        Select Case COMPDATA.PipeOptOutputParams(OutputParameter).UnitType
                            Case 6, 11, 12
                                ' Parses the text directly, without removing thousands separators
                                ' as the internal-grid routine does.
                                CurrPressure = CSingle(.Text, False, False)
                                ValuesArray(i) = UNITS.ConvertPressure(CurrPressure, OldPipeDisplayUnits, PipeDisplayUnits, -1)
                            Case 7
                                CurrPressure = CSingle(.Text, False, False)
                                ValuesArray(i) = UNITS.ConvertTemperature(CurrPressure, OldPipeDisplayUnits, PipeDisplayUnits)
                            Case Else
                                ValuesArray(i) = ConversionFactor * CSingle(.Text, False, False)
                        End Select
                End Select
            Next i
            Find_MaxMin_AbsoluteValues_In_Array(ValuesArray, NumberRows, ValueMax, ValueMin)

            For i = 1 To NumberRows
                ' Writes back through the cursor, so the Row assignment must come before each
                ' .Text write.
                .Row = i
                If ValuesArray(i) > GetSpecialOutputFlags(0, True) Then
                    .Text = FormattedNumber(ValuesArray(i), ValueMax, ValueMin, COMPDATA.OutputData.Digits)
                Else
                    .Text = GetSpecialOutputText(ValuesArray(i))
                End If
            Next i

            ' The header cell is row 0 of the same mouse-down column, because .Col was never
            ' changed.
            .Row = 0
            If COMPDATA.OutputData.WrapHeaders = 0 Then
                .Text = COMPDATA.PipeOptOutputParams(OutputParameter).HeaderText(PipeDisplayUnits)
            Else
                .Text = ""
                ' AutoSizeCols resizes every column, but only the working column's width is
                ' compared.
                .AutoSizeCols()
                w1 = FORMOutput.GRD_PipeOptOutput.ColumnCollection(.Col).Width
                .Text = COMPDATA.PipeOptOutputParams(OutputParameter).HeaderNoUnits
                .AutoSizeCols()
                w2 = FORMOutput.GRD_PipeOptOutput.ColumnCollection(.Col).Width
                'if Headers don't fit in two lines, use three lines, but shorten the units names.
                If w2 > w1 Then
                    .Text = COMPDATA.PipeOptOutputParams(OutputParameter).HeaderText3Lines(PipeDisplayUnits)
                Else
                    .Text = COMPDATA.PipeOptOutputParams(OutputParameter).HeaderText(PipeDisplayUnits)
                End If

            End If
            .AutoSizeCols()
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1
        End With

        ArrangeFormOutput()
    End Sub
    ''' <summary>
    ''' Heat-transfer version of the in-place conversion. It parses the text of the mouse-down
    ''' column, converts it from the old units to the new, reformats it against the new max and min,
    ''' and chooses the header by the wrap rule.
    ''' </summary>
    Private Sub ChangePipeHTOutputGrid()
        ' All cell reads and writes below go through this column.
        FORMOutput.GRD_PipeHeatTransfer.Col = FORMOutput.GRD_PipeHeatTransfer.MouseDownCol
        Dim ConversionFactor, ValueMax, ValueMin As Single
        Dim PipeDisplayUnits As String = If(String.IsNullOrEmpty(LST_Units.Text), "", LST_Units.Text.Trim())
        Dim OldPipeDisplayUnits As String = COMPDATA.OutputData.DisplayOrderPipeHT(DisplayOrderIndex).OutputDisplayUnits
        ' Empty stored units mean a unitless parameter, so the routine returns. The new units are
        ' saved before any cell is converted.
        If EmptyString(OldPipeDisplayUnits) Then Exit Sub
        'save the new Displayed unit type
        COMPDATA.OutputData.DisplayOrderPipeHT(DisplayOrderIndex).OutputDisplayUnits = PipeDisplayUnits

        ' Plain multiplier, used only when the unit type is neither pressure nor temperature.
        ConversionFactor = UNITS.GetConversionFactor(COMPDATA.PipeHTOutputParams(OutputParameter).UnitType, OldPipeDisplayUnits, PipeDisplayUnits)
        Dim i, w1, w2 As Integer
        Dim CurrPressure As Single
        Dim TempText As String

        With FORMOutput.GRD_PipeHeatTransfer
            Dim NumberRows As Integer = .Rows - 1
            Dim ValuesArray(NumberRows) As Double

            For i = 1 To NumberRows
                .Row = i
                TempText = .Text
                ' Status texts become flag codes so that they survive the reformatting step
                ' unchanged.
                Select Case TempText
                    Case GetSpecialOutputTextNA()
                        ValuesArray(i) = GetSpecialOutputFlags(3, False)
                    Case LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "No Solution", "", "", "", "")
                        ValuesArray(i) = GetSpecialOutputFlags(4, False)
                    Case LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See General", "", "", "", "")
                        ValuesArray(i) = GetSpecialOutputFlags(1, False)
                    Case LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See Losses", "", "", "", "")
                        ValuesArray(i) = GetSpecialOutputFlags(2, False)
                    Case Else
                        ' The same unit-type split as the optimization grid: pressure converter,
                        ' temperature converter, or the plain factor.
                        Select Case COMPDATA.PipeHTOutputParams(OutputParameter).UnitType
                            Case 6, 11, 12
                                CurrPressure = CSingle(.Text, False, False)
                                ValuesArray(i) = UNITS.ConvertPressure(CurrPressure, OldPipeDisplayUnits, PipeDisplayUnits, -1)
                            Case 7
                                CurrPressure = CSingle(.Text, False, False)
                                ValuesArray(i) = UNITS.ConvertTemperature(CurrPressure, OldPipeDisplayUnits, PipeDisplayUnits)
                            Case Else
                                ValuesArray(i) = ConversionFactor * CSingle(.Text, False, False)
                        End Select
                End Select
            Next i

            ' Range of the converted values, used to choose the decimal places.
            Find_MaxMin_AbsoluteValues_In_Array(ValuesArray, NumberRows, ValueMax, ValueMin)

            For i = 1 To NumberRows
                .Row = i
                If ValuesArray(i) > GetSpecialOutputFlags(0, True) Then
                    .Text = FormattedNumber(ValuesArray(i), ValueMax, ValueMin, COMPDATA.OutputData.Digits)
                Else
                    .Text = GetSpecialOutputText(ValuesArray(i))
                End If
            Next i

            ' Header row of the mouse-down column.
            .Row = 0
            If COMPDATA.OutputData.WrapHeaders = 0 Then
                .Text = COMPDATA.PipeHTOutputParams(OutputParameter).HeaderText(PipeDisplayUnits)
            Else
                .Text = ""
                .AutoSizeCols()
                w1 = FORMOutput.GRD_PipeHeatTransfer.ColumnCollection(.Col).Width
                .Text = COMPDATA.PipeHTOutputParams(OutputParameter).HeaderNoUnits
                .AutoSizeCols()
                w2 = FORMOutput.GRD_PipeHeatTransfer.ColumnCollection(.Col).Width
                'if Headers don't fit in two lines, use three lines, but shorten the units names.
                If w2 > w1 Then
                    .Text = COMPDATA.PipeHTOutputParams(OutputParameter).HeaderText3Lines(PipeDisplayUnits)
                Else
                    .Text = COMPDATA.PipeHTOutputParams(OutputParameter).HeaderText(PipeDisplayUnits)
                End If

            End If
            .AutoSizeCols()
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1
        End With

        ArrangeFormOutput()
    End Sub

    ''' <summary>
    ''' Load_Values runs last, so ObjType, the indices and FormUsage must already be set by the
    ''' caller before the form loads.
    ''' </summary>
    Private Sub UnitChangeForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set the font properties for the form and all objects/controls on it
        SetFonts(Me)
        ' Removes the window's control box, so the dialog is closed only through its buttons.
        AddOrRemoveControlBox(Me, False)
        If Not RENVEVIAListBoxesInitialized Then
            Me.ForeColor = SystemColors.WindowText
        End If
        Load_Values()

    End Sub

    ''' <summary>
    ''' Selects the preferred units for the parameter's unit type in the list, without applying
    ''' them. The grid changes only when OK is pressed afterwards.
    ''' </summary>
    Private Sub BTN_UsePreferred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UsePreferred.Click
        'Change the units to the preferred units
        If EXE_Mode Then
            ' In EXE_Mode, runtime errors inside this handler are skipped instead of stopping it.
            On Error Resume Next
        End If

        Dim PrefUnits As String
        Dim ObjParam As COutputParam = Nothing

        Select Case mvarObjType
            Case 2
                ObjParam = COMPDATA.PipeOutputParams(OutputParameter)
            Case 31
                ObjParam = COMPDATA.PipeTransOutputParams(OutputParameter)
            Case 1
                ObjParam = COMPDATA.JctOutputParams(OutputParameter)
            Case 32
                ObjParam = COMPDATA.JctTransOutputParams(OutputParameter)
            Case 11
                ObjParam = COMPDATA.PipeInternalParams(OutputParameter)
            Case 12
                ObjParam = COMPDATA.PipeOptOutputParams(OutputParameter)
            Case 30
                ObjParam = COMPDATA.PipeHTOutputParams(OutputParameter)
            ' Only the four steady summary grids are handled. The transient summary indices exit
            ' without changing the selection.
            Case 20
                Select Case SummaryGridIndex
                    Case OutputForm.summarygridEnum.summarygridPump
                        ObjParam = COMPDATA.PumpSumOutputParams(OutputParameter)
                    Case OutputForm.summarygridEnum.summarygridValve
                        ObjParam = COMPDATA.ValveSumOutputParams(OutputParameter)
                    Case OutputForm.summarygridEnum.summarygridHex
                        ObjParam = COMPDATA.HexSumOutputParams(OutputParameter)
                    Case OutputForm.summarygridEnum.summarygridTank
                        ObjParam = COMPDATA.TankSumOutputParams(OutputParameter)
                    Case Else
                        Exit Sub
                End Select
            Case 27
                ObjParam = COMPDATA.SlurryOutputParams(OutputParameter)
            Case 38
                ObjParam = COMPDATA.SlurryTransOutputParams(OutputParameter)
        End Select
        Dim ValidListIndex As Integer
        With ObjParam
            ' Unitless parameters have no preferred units, so the selection is left alone.
            If .UnitType = -1 Then Exit Sub 'if not a unit type
            ' Preferred units are stored by unit type, so every parameter that shares a unit type
            ' gets the same choice.
            PrefUnits = COMPDATA.ParameterData.PreferredUnits(.UnitType)

            'this code basically finds the ListIndex of the unit type and changes the units to that type

            ValidListIndex = Find_ListBox_ListIndex(LST_Units, PrefUnits, False, False)
            If ValidListIndex > -1 Then LST_Units.SelectedIndex = ValidListIndex
        End With
        ObjParam = Nothing
    End Sub

End Class
