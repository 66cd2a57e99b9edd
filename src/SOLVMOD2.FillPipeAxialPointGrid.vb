' Builds the pipe axial-point results grid on the output form and computes an orifice loss factor
' for a junction; it also declares small enums and data structures for the module.
' FillPipeAxialPointGrid walks the displayed pipes in display order, turns each pipe's result
' points into one tab-delimited text row per point, then writes all rows to the grid. Each pipe's
' rows are grouped under an outline node that can be collapsed. FindKFactorOrificeKeenan reads the
' upstream pipe's outlet state, solves for a pressure ratio across the orifice by Newton
' iteration, and converts the pressure drop into a K factor based on a chosen pipe's area.
Imports System.Math
Imports System.Windows.Forms

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Imports CodeBase.SolveMod


Partial Module SOLVMOD2


    ''' <summary>
    ''' The explicit values 0 to 5 fix each member's integer, so any code that stores or compares
    ''' these as integers depends on this numbering.
    ''' </summary>
    Friend Enum KnownPropEnum
        KnownPropHo = 0
        KnownPropPo = 1
        KnownPropTo = 2
        KnownPropP = 3
        KnownPropT = 4
        KnownPropM = 5
    End Enum

    ''' <summary>
    ''' With no explicit values, the members take 0, 1 and 2 in declaration order.
    ''' </summary>
    Private Enum specialPipeLossEnum
        specialPipeLossUpstreamStatic
        specialPipeLossDownstreamStatic
        specialPipeLossUpstreamMixing
    End Enum

    Public Structure FluidData
        Dim Number As Integer
        Dim con() As Single
    End Structure

    ''' <summary>
    ''' All arrays here are declared without bounds and must be ReDim'd before any element is used.
    ''' </summary>
    Public Structure TabularData
        Dim NData As Integer
        Dim Number() As Integer
        Dim RefPressure() As Single
        Dim con(,) As Single
    End Structure

#Region "Updates"

    ''' <summary>
    ''' When FirstCall is True every group ends up collapsed; on later calls the collapsed state of
    ''' each row is read before the grid is rebuilt and is put back afterwards, matched by row
    ''' number.
    ''' </summary>
    Friend Sub FillPipeAxialPointGrid(Optional ByVal FirstCall As Boolean = True)

        'Purpose: This procedure fills the pipe axial result from arrays
        'Called By: Display results after achieving a solution

        Dim CFormat As String
        Dim CTemp As String
        Dim DisplayValues() As Single
        Dim i, Row, DisplayVarIndex As Integer
        Dim n As Long
        Dim DisplayQuantity As Integer

        Dim ActualSegmentsTotal As Long

        Dim j As Integer
        Dim PipeRow() As Integer
        Dim PipeNo() As Integer
        Dim PipeLabel() As String
        Dim Collapsed() As Boolean
        Dim p As Integer
        Dim VarIndex As Integer
        Dim ColWidth As Integer
        Dim StrTemp() As String

        Dim VarQuantities() As Double
        Dim WidePrint As Boolean
        Dim MaxValue, MinValue As Single
        Dim PreviousColWidth, NewColWidth As Integer

        Dim DisplayUnits As String

        Dim NoPrevPipes As Long


        ' The grid's visibility is saved so it can be restored at the end, including on the
        ' exception path.
        WidePrint = FORMOutput.GRD_PipeInternal.Visible

        Try

            FORMMDI.displayStatus("Preparing Output -- Pipe Axial Points")
            ' DoEvents lets the status text paint before the long rebuild starts.
            Application.DoEvents()

            'Count the number of points to display
            ActualSegmentsTotal = 0
            ' Each shown pipe adds its segment count plus one rows, one row per point including
            ' both ends; for example, pipes with 4 and 2 segments give 5 + 3 = 8 rows.
            For i = 1 To MaxPipeIndex
                If PipeObj(i).ShowInOutput Then
                    ActualSegmentsTotal = ActualSegmentsTotal + ActualPipeResultsSegments(i) + 1
                End If
            Next i

            ' These arrays are used from index 1, so element 0 is left unused.
            ReDim PipeRow(ActualSegmentsTotal)
            ReDim PipeNo(ActualSegmentsTotal)
            ReDim PipeLabel(ActualSegmentsTotal)
            ReDim Collapsed(ActualSegmentsTotal)
            ReDim StrTemp(ActualSegmentsTotal)

            ' With nothing to show, the grid is hidden and the routine leaves before touching its
            ' rows.
            If ActualSegmentsTotal = 0 Then
                FORMOutput.GRD_PipeInternal.Visible = False
                Exit Sub
            End If


            '*** Build Labels ***
            p = 0
            For i = 1 To MaxPipeIndex
                ' PipeIndexFromRow maps a display position to a pipe index, so the rows follow the
                ' user's display order rather than the raw index order.
                j = PipeIndexFromRow(i)
                If PipeObj(j).ShowInOutput Then
                    CTemp = Format$(PipeObj(j).Number, "###0")
                    ' A pipe numbered 12 with 4 segments gives the labels "12 -- 0" through "12 --
                    ' 4".
                    For n = 0 To ActualPipeResultsSegments(j)
                        p = p + 1
                        PipeRow(p) = j
                        PipeNo(p) = PipeObj(j).Number
                        PipeLabel(p) = CTemp & " -- " & n
                    Next n
                End If
            Next i

            p = p + 1

            '*** Read collapse status ***
            If Not FirstCall Then
                ' The collapsed state must be read here, because the rows are reset further down
                ' and that would discard it.
                For n = 1 To ActualSegmentsTotal
                    Collapsed(n) = FORMOutput.GRD_PipeInternal.IsCollapsed(n)
                Next n
            End If

            With FORMOutput.GRD_PipeInternal
                WidePrint = .Visible
                .Visible = False		'We hide the grid because otherwise VB takes forever to do anything
                .Rows = 1		    'Remove most of the rows to avoid unecessary scrolling
                .Tag = FORMOutput.GridTagPipeInternal  'This allows for an independent col sizing from the main grid
                .InitRENVEVIAGrid(FORMOutput.Name, True)		'This sets up the Col sizes and name
                .Enabled = True
                ' Row 0 is the header and column 0 holds the labels, so both counts are one more
                ' than the points and the parameters.
                .Rows = ActualSegmentsTotal + 1
                .Cols = OutputData.NumPipeInternalParamsUsed + 1
                .OutlineCol = 0 			' The outline tree will be on this column
                .OutlineBar = OutlineBarSettings.flexOutlineBarSimple 			' Indent the group area and leave space for +/- outline 'buttons'
            End With


            '*** Build Labels ***
            For n = 1 To ActualSegmentsTotal
                ' Each row string starts with its label, and every parameter later appends a tab
                ' and its text, building one tab-delimited line per grid row.
                StrTemp(n) = PipeLabel(n)
            Next n


            For DisplayVarIndex = 1 To OutputData.NumPipeInternalParamsUsed

                '*** Find quantities and format results ***
                VarIndex = OutputData.DisplayOrderPipeInternal(DisplayVarIndex).ParamID
                DisplayUnits = OutputData.DisplayOrderPipeInternal(DisplayVarIndex).OutputDisplayUnits

                ReDim DisplayValues(ActualSegmentsTotal)
                n = 0
                For Row = 1 To MaxPipeIndex
                    ' The pipes are walked in the same order as the labels, so DisplayValues lines
                    ' up with PipeRow and PipeLabel.
                    i = PipeIndexFromRow(Row)
                    If PipeObj(i).ShowInOutput Then
                        NoPrevPipes = ActualPipeResultsSegments(i)
                        ReDim VarQuantities(NoPrevPipes + 1)
                        ' VarQuantities comes back filled at indexes 1 to segments+1, and n is the
                        ' running offset; a first pipe with 4 segments fills slots 1 to 5, and the
                        ' next pipe starts at slot 6.
                        OUTPUT.GetPipeInternalVars(VarQuantities, VarIndex, DisplayUnits, i, NoPrevPipes)
                        For p = 1 To NoPrevPipes + 1
                            DisplayValues(n + p) = VarQuantities(p)
                        Next p
                        n = n + NoPrevPipes + 1
                    End If
                Next Row

                '*** Print Results ***
                Call Find_MaxMin_AbsoluteValues_In_Array(DisplayValues, ActualSegmentsTotal, MaxValue, MinValue)

                If VarIndex = PipeParamEnum.PipeParamMachNumber Then
                    ' With Digits = 4 this builds "0.000E+00", giving Mach numbers Digits
                    ' significant figures in scientific form.
                    CFormat = "0." & New String("0"c, OutputData.Digits - 1) & "E+00"
                    n = 0
                    For i = 1 To ActualSegmentsTotal
                        StrTemp(n + i) = StrTemp(n + i) & Constants.vbTab & Format(DisplayValues(i), CFormat)
                    Next i
                Else

                    n = 0
                    For i = 1 To ActualSegmentsTotal
                        ' Values at or below the threshold from GetSpecialOutputFlags are flags,
                        ' not results; they show "No Solution" when the pipe's SolutionStatus is
                        ' True, and the flag's own text otherwise.
                        If DisplayValues(i) > GetSpecialOutputFlags(0, True) Then
                            StrTemp(n + i) = StrTemp(n + i) & Constants.vbTab & FormattedNumber(DisplayValues(i), MaxValue, MinValue, OutputData.Digits)
                        Else
                            If PipeObj(PipeRow(i)).SolutionStatus Then
                                StrTemp(n + i) = StrTemp(n + i) & Constants.vbTab & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "No Solution", "", "", "", "")
                            Else
                                StrTemp(n + i) = StrTemp(n + i) & Constants.vbTab & GetSpecialOutputText(DisplayValues(i))
                            End If
                        End If
                    Next i
                End If

            Next DisplayVarIndex

            '*** Write output array to grid ***
            With FORMOutput.GRD_PipeInternal

                ' Drawing is suppressed so the row-by-row writes below do not repaint the grid
                ' each time.
                .SupressDrawing = True

                For n = 1 To ActualSegmentsTotal
                    ' The whole tab-delimited line is assigned over columns 0 to Cols-1 of row n,
                    ' and RowData keeps that row's pipe index.
                    .Cell(CellPropertySettings.flexcpText, n, 0, n, .Cols - 1) = StrTemp(n)
                    Call .InitCellDataStructForRow(n)
                    .RowData(n) = PipeRow(n)
                    ' Only the first point of each pipe is made a subtotal row with a top border,
                    ' so every pipe forms one outline group; for labels 12 -- 0..4 followed by 15
                    ' -- 0, the rows for 12 -- 0 and 15 -- 0 become the group heads.
                    If n > 1 Then
                        If PipeNo(n) <> PipeNo(n - 1) Then
                            .DrawTopBorder(n, 0, n, OutputData.NumPipeInternalParamsUsed, 2)
                            .IsSubtotal(n) = True
                        Else
                            .IsSubtotal(n) = False
                        End If
                    Else
                        .IsSubtotal(n) = True
                    End If
                Next n

                .Col = 0
                .Row = 0
                .TextMatrix(0, 0) = "Pipe -- Point"
                CommonControls.SetGridColAlignment(FORMOutput.GRD_PipeInternal, TextAlignEnum.CenterCenter, 0, 1, TextAlignEnum.CenterCenter)
                .AutoSizeCol(0)
                ' Column 0 is widened by 10 past its auto-sized width.
                .ColWidth(0) = .ColWidth(0) + 10

                For VarIndex = 1 To OutputData.NumPipeInternalParamsUsed

                    .Row = 0
                    .Col = VarIndex

                    CommonControls.SetGridColAlignment(FORMOutput.GRD_PipeInternal, TextAlignEnum.RightBottom, VarIndex, 1, TextAlignEnum.CenterTop)

                    'Load Column Header
                    DisplayVarIndex = OutputData.DisplayOrderPipeInternal(VarIndex).ParamID
                    DisplayUnits = OutputData.DisplayOrderPipeInternal(VarIndex).OutputDisplayUnits
                    With PipeInternalParams(OutputData.DisplayOrderPipeInternal(VarIndex).ParamID)
                        ' A negative UnitType means no unit lookup; -1 is stored in ColData for
                        ' that column.
                        If .UnitType >= 0 Then
                            DisplayQuantity = UNITS.GetUnitIndex(.UnitType, DisplayUnits)
                        Else
                            DisplayQuantity = -1
                        End If
                    End With
                    .ColData(VarIndex) = DisplayQuantity

                    If OutputData.WrapHeaders = 0 Then
                        .Text = PipeInternalParams(DisplayVarIndex).HeaderText(DisplayUnits)
                    Else		'wrap headers in multiple lines if required to save space
                        'Pass 1
                        .Text = ""
                        Call .AutoSizeCol(VarIndex)
                        PreviousColWidth = .ColumnCollection(.Col).Width
                        .Text = PipeInternalParams(DisplayVarIndex).HeaderNoUnits
                        Call .AutoSizeCol(VarIndex)
                        NewColWidth = .ColumnCollection(.Col).Width

                        'Pass 2
                        If NewColWidth > PreviousColWidth Then
                            .Text = PipeInternalParams(DisplayVarIndex).HeaderText3Lines(DisplayUnits) 	'wrap in 3 lines if size will increase
                        Else
                            .Text = PipeInternalParams(DisplayVarIndex).HeaderText(DisplayUnits)
                        End If
                    End If

                    Call .AutoSizeCol(VarIndex)

                Next VarIndex

                If FirstCall Then
                    'Collapse Grid so that the Subtotals Show
                    CommonControls.CollapseEntireGrid(FORMOutput.GRD_PipeInternal)
                    .GridCollapsed = True
                Else
                    'Reload collapse status
                    For n = 1 To ActualSegmentsTotal
                        ' The states are restored by row number, so they match the previous layout
                        ' only while the point count and order are unchanged.
                        .IsCollapsed(n) = Collapsed(n)
                    Next n

                    'Increase header by 3pt to amke it look better
                    ColWidth = 3
                    .RowHeight(0) = .RowHeight(0) + ColWidth
                End If

                ' Setting Row and Col to -1 clears the current cell, and the grid is scrolled back
                ' to its first data row and column.
                .Row = -1
                .Col = -1
                .TopRow = 1
                .LeftCol = 1

                .SupressDrawing = False
                .Visible = WidePrint

            End With

        Catch ex As Exception
            ' On any exception the error is not passed on; only drawing and the saved visibility
            ' are restored, and the grid may be left partly filled.
            With FORMOutput.GRD_PipeInternal
                .SupressDrawing = False
                .Visible = WidePrint
            End With
        End Try

    End Sub

    '********************************************************************************************
    Friend Function FindKFactorOrificeKeenan(ByVal JctIndex As Integer, ByVal mdot As Double, ByVal PipeIndexForArea As Integer,
                                             Optional ByVal UseStaticPressureUpstream As Boolean = False) As Single
        '********************************************************************************************
        'Mass Flow between 13 lb/sec to 100 lb/sec
        'Dimameter of Orifice between 1.6 in to 2.6 in.

        Dim Area As Single


        ' The function solves for a downstream-to-upstream pressure ratio with a Newton loop
        ' capped at this many iterations, then turns the resulting pressure drop into a K factor.
        Const MAX_ITERATION As Integer = 500
        Dim f As Double
        Dim fprime As Double
        Dim StaticPressureDownstream As Double
        Dim StaticPressureUpstream As Double
        Dim e As Single
        Dim i As Integer

        Dim StagDensityUpstream As Double
        Dim PipeIndexUpstream As Integer
        Dim PipeIndexDownstream As Integer
        Dim StaticDensityUpstream As Double

        Dim eps As Single
        Dim v3act As Double

        Dim M1 As Double
        Dim Mach1, Mach2, MachOrifice, MachLimit As Double
        Dim StagnationPressureUpstream, TotalPressureDownstream As Double
        Dim Temp_Stag_Upstream, Temp_Static_Upstream As Double
        Dim Gamma, Zup, Rg_up As Double
        Dim Del_PressureLoss, KK As Double

        ' PipeIndex(1) is the pipe upstream of the junction and PipeIndex(2) the pipe downstream;
        ' a downstream index of zero or less falls back to the junction's own stagnation pressure
        ' below.
        PipeIndexUpstream = JctObj(JctIndex).PipeIndex(1)
        PipeIndexDownstream = JctObj(JctIndex).PipeIndex(2)

        ' LossValue scales the upstream pipe's reduced area, so 0.5 on a pipe area of 0.1 gives an
        ' orifice area of 0.05.
        Area = JctObj(JctIndex).SpecificJunctionType.LossValue * PipeObj(PipeIndexUpstream).Area(diaChangeEnum.diaSolverReduced)

        With PipeObj(PipeIndexUpstream)
            ' Upstream temperature, pressure , massflow, density

            StagnationPressureUpstream = .OutputPressureStag(2)
            Temp_Stag_Upstream = .OutputTemperatureStag(2)
            Gamma = .OutputGamma(2)
            Zup = .OutputZ(2)
            Rg_up = .OutputRg(2)

            ' The flow function of mdot over the pipe area gives the upstream Mach number, from
            ' which static pressure and then static temperature follow.
            M1 = M_Trans(F_Trans(StagnationPressureUpstream, Temp_Stag_Upstream, mdot, .Area(diaChangeEnum.diaSolverReduced)), Zup, Gamma, Rg_up)
            StaticPressureUpstream = PStatic(0, StagnationPressureUpstream, M1, Gamma, Rg_up, Temp_Stag_Upstream, Temp_Stag_Upstream, -1)
            Temp_Static_Upstream = TStatic(0, Temp_Stag_Upstream, StaticPressureUpstream, M1, Gamma, Rg_up, -1)

        End With

        '*** Conditions in the orifice
        MachOrifice = M_Trans(F_Trans(StagnationPressureUpstream, Temp_Stag_Upstream, mdot, Area), Zup, Gamma, Rg_up)
        StaticPressureDownstream = PStatic(0, StagnationPressureUpstream, MachOrifice, Gamma, Rg_up, Temp_Stag_Upstream, Temp_Stag_Upstream, -1)

        StaticDensityUpstream = DensityStaticInPipe(PipeIndexUpstream, 2, mdot)
        ' The isentropic relation converts static density to stagnation density; with Gamma = 1.4
        ' and M1 = 0.5, the factor is 1.05^2.5, about 1.13.
        StagDensityUpstream = StaticDensityUpstream * (1 + (Gamma - 1) / 2 * M1 ^ 2) ^ (1 / (Gamma - 1))

        If PipeIndexDownstream > 0 Then
            TotalPressureDownstream =
               PipeObj(PipeIndexDownstream).OutputPressureStag(1)
        Else
            TotalPressureDownstream =
               JctObj(JctIndex).OutputPressureStag
        End If

        ' Below solution assumes that static pressure downstream is known.
        If StaticPressureUpstream > 0 Then
            If UseStaticPressureUpstream Then
                Mach2 = StaticPressureDownstream / StaticPressureUpstream
            Else
                Mach2 = StaticPressureDownstream / StagnationPressureUpstream
            End If
        Else
            'Dont allow Mach2>1
            Mach2 = SONIC_MACH_NUMBER
        End If

        ' The starting ratio is kept just below 1.
        If Mach2 >= 1 Then Mach2 = 0.99999999999
        fprime = (Gamma - 1) / Gamma
        ' f is the squared mass flux through the orifice, (mdot/Area)^2.
        f = mdot ^ 2 / Area ^ 2

        If UseStaticPressureUpstream Then
            ' At this point Del_PressureLoss is a coefficient for the residual in the loop, not
            ' yet a pressure difference.
            Del_PressureLoss = -9266.124261289926 * StaticPressureUpstream * StaticDensityUpstream / fprime
        Else
            Del_PressureLoss = -9266.124261289926 * StagnationPressureUpstream * StagDensityUpstream / fprime
        End If

        i = 0
        M1 = Mach2
        Mach1 = 0
        eps = 0.0001
        Do
            i = i + 1
            Mach1 = M1
            ' The residual is f + C*(r^(2/Gamma) - r^((Gamma+1)/Gamma)), and fprime is its
            ' derivative with respect to r, giving a Newton step r - residual/derivative.
            v3act = f + Del_PressureLoss * (M1 ^ (2 / Gamma) - M1 ^ ((Gamma + 1) / Gamma))
            fprime = Del_PressureLoss * (2 / Gamma * M1 ^ (2 / Gamma - 1) - (Gamma + 1) / Gamma * M1 ^ (1 / Gamma))
            'Solve Mach2

            M1 = M1 - v3act / fprime
            ' A step that reaches 1 is pulled back to 0.9, keeping the ratio below 1.
            If M1 >= 1 Then M1 = 0.9
            e = CSng(Math.Abs(((M1 - Mach1) / M1)))
            ' The first four iterations are forced to continue whatever the change, so the loop
            ' runs at least five times.
            If i < 5 Then e = 1
        Loop Until e < eps Or i > MAX_ITERATION
        Mach2 = M1
        ' Running past the iteration cap sets the general solver error, but the last estimate is
        ' still used.
        If i > MAX_ITERATION Then SolverError = SolverErrorEnum.GENERAL_ERROR
        ' MachLimit is the critical pressure ratio (2/(Gamma+1))^(Gamma/(Gamma-1)), about 0.528
        ' for Gamma = 1.4; a ratio below it is replaced by 0.9 times that value, about 0.475.
        MachLimit = (2 / (Gamma + 1)) ^ (Gamma / (Gamma - 1))
        If Mach2 < MachLimit Then Mach2 = MachLimit * 0.9
        ' The downstream static pressure is the ratio times the same upstream pressure used in the
        ' coefficient, passed through PressureLimit, and the loss is the upstream pressure minus
        ' that result.
        If UseStaticPressureUpstream Then
            StaticPressureDownstream = Mach2 * StaticPressureUpstream
            StaticPressureDownstream = PressureLimit(StaticPressureDownstream)
            Del_PressureLoss = StaticPressureUpstream - StaticPressureDownstream
        Else
            StaticPressureDownstream = Mach2 * StagnationPressureUpstream
            StaticPressureDownstream = PressureLimit(StaticPressureDownstream)
            Del_PressureLoss = StagnationPressureUpstream - StaticPressureDownstream
        End If

        ' K is based on the reduced area of PipeIndexForArea, not on the orifice area; a zero mdot
        ' makes this divide by zero.
        KK = 2 * Del_PressureLoss / 0.0069444438888889 * 32.17404 * StaticDensityUpstream * PipeObj(PipeIndexForArea).Area(diaChangeEnum.diaSolverReduced) ^ 2 / mdot ^ 2

        FindKFactorOrificeKeenan = CSng(KK)

    End Function

#End Region

End Module
