' Drives the pipe form's equivalent-length grid, its tracing inputs, one heat-transfer grid row
' and a few text fields. Edits and clicks route into Update_Pipe_EquivLengths_In_Form, which
' recomputes per-fitting lengths from the inner diameter and friction setting and then writes the
' net and overall totals. The two tracing option handlers switch one shared label, text box and
' units combo between a flux layout and a turns-plus-power layout. They refill values from
' FormPipeObj only while the form is shown and its trace type matches. Leave handlers check
' numeric text and return focus on bad input, mouse-wheel handlers page grids by fixed row counts,
' and the private enums name the grid cells and option indexes. Option Compare Text makes string
' equality here, such as the "inches" unit test, ignore case.
Option Compare Text

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class PipeForm
    Inherits System.Windows.Forms.Form

    '===============================================================================
    '===============================================================================
    '===============================================================================
    'SET OF UPDATE MODULES CALLED FROM VARIOUS EVENT HANDLER MODULES
    '===============================================================================
    '===============================================================================
    '===============================================================================
    Private Sub Update_Pipe_EquivLengths_In_Form()

        'Update the BASELINE pipe equivalent length columns
        'Includes pipe fittings, quantity, equiv length, adjusted net, total sum row

        Dim E_LengthGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        ' J walks the grid rows, j1 holds the row's fitting category from RowData, and k holds the
        ' value stored in the quantity cell's Data property, which is passed on to the JUNCTION
        ' lookup.
        Dim J, j1, k As Integer
        ' The JUNCTION calls fill TableLength and tmpCurSelect by reference; these variables live
        ' outside the loop, so a row whose category matches no Select case reuses the previous
        ' row's values.
        Dim qty, FittingLengthDiameters, NetEquivalentLength, TotalLength, tmpCurSelect, TableLength, RowLength As Single
        E_LengthGrid = GRD_Equivalent_Lengths
        ' Both sums start at zero on every call, so the totals are rebuilt from the grid each time
        ' rather than accumulated across calls.
        TotalLength = 0.0#
        NetEquivalentLength = 0.0#

        'Special case for junction types as they don't get recalculated
        'unless user changes the quantity

        Dim InnerDiam As Single
        ' Because of Option Compare Text, any capitalisation of "inches" takes this branch. Other
        ' units are scaled to feet and then multiplied by 12, so InnerDiam always reaches the
        ' JUNCTION calls in inches; for example, 2 in a unit whose feet factor is 0.5 becomes 1
        ' foot, then 12 inches.
        If CMB_InnerDiameterUnits.Text = "inches" Then
            InnerDiam = CommonNumbers.CSingle(TXT_InnerDiameter.Text, False, False)
        Else
            InnerDiam = UNITS.Convert_To_Feet(CMB_InnerDiameterUnits.Text) * CommonNumbers.CSingle(TXT_InnerDiameter.Text, False, False)
            'convert to inches for loss calc
            InnerDiam = InnerDiam * 12
        End If

        For J = 1 To E_LengthGrid.Rows - 1

            ' The blank-diameter test sits inside the loop, so an empty diameter clears the
            ' Quantity, Table, Adjusted and Total cells of every row and skips the summation,
            ' which leaves the net length at zero.
            If String.IsNullOrEmpty(TXT_InnerDiameter.Text) Then
                E_LengthGrid.Cell(CellPropertySettings.flexcpText, J, equivLengthGridColumnsEnum.equivLengthGridQuantity) = ""
                E_LengthGrid.Cell(CellPropertySettings.flexcpText, J, equivLengthGridColumnsEnum.equivLengthGridTable) = ""
                E_LengthGrid.Cell(CellPropertySettings.flexcpText, J, equivLengthGridColumnsEnum.equivLengthGridAdjusted) = ""
                E_LengthGrid.Cell(CellPropertySettings.flexcpText, J, equivLengthGridColumnsEnum.equivLengthGridTotal) = ""
            Else
                ' RowData carries a pipeGridBaselineEnum value that picks which JUNCTION lookup
                ' applies to this row.
                j1 = CInt(E_LengthGrid.RowData(J))
                k = CInt(E_LengthGrid.Cell(CellPropertySettings.flexcpData, J, equivLengthGridColumnsEnum.equivLengthGridQuantity))
                qty = CommonNumbers.CSingle(CStr(E_LengthGrid.Cell(CellPropertySettings.flexcpText, J, equivLengthGridColumnsEnum.equivLengthGridQuantity)), False, False)
                ' Fittings use the friction text as the length-in-diameters factor only when the
                ' friction type is user specified; every other friction type uses a fixed 120.
                If (CMB_FrictionType.SelectedIndex = GlobalMod.pipeFrictionTypeEnum.userSpecified) Then
                    FittingLengthDiameters = CommonNumbers.CSingle(TXT_Friction.Text, False, False)
                Else
                    FittingLengthDiameters = 120.0#
                End If
                ' Each JUNCTION routine receives the alternate loss-factor method, the quantity
                ' cell's data, the diameter in inches and the factor, and writes back the table
                ' length and the adjusted length per fitting.
                Select Case j1
                    Case pipeGridBaselineEnum.pipeGridElbows
                        JUNCTION.EquivLengthLossTypeValues_Elbows(SystemData.AltLossFactorMethod, k, InnerDiam, TableLength, tmpCurSelect, FittingLengthDiameters)
                    Case pipeGridBaselineEnum.pipeGridTees
                        JUNCTION.EquivLengthLossTypeValues_Tees(SystemData.AltLossFactorMethod, k, InnerDiam, TableLength, tmpCurSelect, FittingLengthDiameters)
                    Case pipeGridBaselineEnum.pipeGridValves
                        JUNCTION.EquivLengthLossTypeValues_Valves(SystemData.AltLossFactorMethod, k, InnerDiam, TableLength, tmpCurSelect, FittingLengthDiameters)
                End Select
                ' Rows are filled only when a positive quantity is entered; a positive quantity
                ' with a table length of zero or less shows the NA text in all three derived
                ' columns.
                If (qty > 0) Then
                    If (TableLength > 0) Then
                        ' The row total is quantity times the adjusted per-fitting length; for
                        ' example, 3 fittings at 2.5 give 7.5, shown as "7.50". The "####0.00"
                        ' format keeps two decimals and at least one integer digit, so 0.456 shows
                        ' as "0.46".
                        RowLength = qty * tmpCurSelect
                        E_LengthGrid.Cell(CellPropertySettings.flexcpText, J, equivLengthGridColumnsEnum.equivLengthGridTable) = Format(TableLength, "####0.00")
                        E_LengthGrid.Cell(CellPropertySettings.flexcpText, J, equivLengthGridColumnsEnum.equivLengthGridAdjusted) = Format(tmpCurSelect, "####0.00")
                        E_LengthGrid.Cell(CellPropertySettings.flexcpText, J, equivLengthGridColumnsEnum.equivLengthGridTotal) = Format(RowLength, "####0.00")
                    Else
                        E_LengthGrid.Cell(CellPropertySettings.flexcpText, J, equivLengthGridColumnsEnum.equivLengthGridTable) = GetSpecialOutputTextNA()
                        E_LengthGrid.Cell(CellPropertySettings.flexcpText, J, equivLengthGridColumnsEnum.equivLengthGridAdjusted) = GetSpecialOutputTextNA()
                        E_LengthGrid.Cell(CellPropertySettings.flexcpText, J, equivLengthGridColumnsEnum.equivLengthGridTotal) = GetSpecialOutputTextNA()
                    End If
                Else
                    E_LengthGrid.Cell(CellPropertySettings.flexcpText, J, equivLengthGridColumnsEnum.equivLengthGridTable) = ""
                    E_LengthGrid.Cell(CellPropertySettings.flexcpText, J, equivLengthGridColumnsEnum.equivLengthGridAdjusted) = ""
                    E_LengthGrid.Cell(CellPropertySettings.flexcpText, J, equivLengthGridColumnsEnum.equivLengthGridTotal) = ""
                End If
                ' The net sum re-reads the Total text just written rather than RowLength, so it
                ' adds the rounded two-decimal values the user sees.
                NetEquivalentLength = NetEquivalentLength + CommonNumbers.CSingle(CStr(E_LengthGrid.Cell(CellPropertySettings.flexcpText, J, equivLengthGridColumnsEnum.equivLengthGridTotal)), False, False)
            End If
        Next J
        ' The overall length adds the user's extra equivalent length to the fitting net; for
        ' example, a net of 7.5 plus a user length of 10 puts 17.50 in TXT_EquivLength_Total,
        ' while TXT_TotalLosses shows 7.50.
        TotalLength = NetEquivalentLength + CommonNumbers.CSingle(TXT_EquivLength_User.Text, False, False)
        TXT_TotalLosses.Text = Format(NetEquivalentLength, "####0.00")
        TXT_EquivLength_Total.Text = Format(TotalLength, "####0.00")
        '===============================================================================
        'END UPDATE EQUIVALENT PIPE EQUIVALENT LENGTHS IN FORM
        '===============================================================================
    End Sub
    ''' <summary>
    ''' Cancelling BeforeEdit blocks the in-place editor, so only quantity cells below row 0 accept
    ''' typing; the other columns are written by Update_Pipe_EquivLengths_In_Form.
    ''' </summary>
    Private Sub GRD_Equivalent_Lengths_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Equivalent_Lengths.BeforeEdit
        'Called when cell is double clicked or otherwise entered
        'only the quantity column can be edited
        If (e.Col <> equivLengthGridColumnsEnum.equivLengthGridQuantity) Or (e.Row < 1) Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Leaving the user length field recomputes the totals so the overall length picks up the new
    ''' value at once.
    ''' </summary>
    Private Sub TXT_EquivLength_User_Leave(sender As Object, e As EventArgs) Handles TXT_EquivLength_User.Leave
        Update_Pipe_EquivLengths_In_Form()
    End Sub
    Private Sub BTN_ClearAllEquivLength_Click(sender As Object, e As EventArgs) Handles BTN_ClearAllEquivLength.Click
        'Clear all Pipe inputs from grid and form that relate
        'to equivalent length for flow pressure drop

        'Clears out the grids for Pipe Quantity and Equivalent Length
        'It also clears user length field
        Dim J As Integer

        ' The loop clears the quantity text in grid rows 1 through 7 only, a fixed count that does
        ' not follow the grid's Rows property.
        With GRD_Equivalent_Lengths
            For J = 1 To 7
                .Cell(CellPropertySettings.flexcpText, J, equivLengthGridColumnsEnum.equivLengthGridQuantity) = ""
            Next J
            ' The user length box is not a grid member; clearing it here means the recomputed
            ' overall total no longer includes the previous user value.
            TXT_EquivLength_User.Text = ""
        End With

        ' Recomputing after clearing refreshes the derived columns and both total boxes from the
        ' emptied inputs.
        Update_Pipe_EquivLengths_In_Form()
        'End of ClearAllPipeEquivLength_Click
    End Sub
    ''' <summary>
    ''' This handler does nothing; the elevation header refresh runs only from the length-along-pipe
    ''' option's handler.
    ''' </summary>
    Private Sub OPT_PointToPoint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_PointToPoint.CheckedChanged

    End Sub
    ''' <summary>
    ''' CheckedChanged fires both when the option becomes checked and when it is unchecked, so in
    ''' either case the header row is rebuilt and the pipe length is copied into column 1 of the
    ''' last elevation row.
    ''' </summary>
    Private Sub OPT_LengthFromBeginning_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_LengthAlongPipe.CheckedChanged
        Call UpdateElevGridHeaderRowOnly()
        GRD_PipeElev.TextMatrix(GRD_PipeElev.Rows - 1, 1) = TXT_Length.Text
    End Sub
    ''' <summary>
    ''' An empty or whitespace entry is accepted; only non-blank text that Double.TryParse rejects
    ''' under the current culture triggers the warning.
    ''' </summary>
    Private Sub TXT_TAmb_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_TAmb.Leave
        Dim MSG As String
        Dim TestValue As Double

        ' Allow only true or real numbers
        Try
            If (String.IsNullOrWhiteSpace(TXT_TAmb.Text) = False) Then
                If (Double.TryParse(TXT_TAmb.Text, TestValue) = False) Then
                    MSG = "Only real numbers allowed in Temperature field."

                    Call ShowMessage(MSG, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                    ' Focus returns to the box and all its text is selected, so the user's next
                    ' keystrokes replace the bad entry.
                    TXT_TAmb.Focus()
                    TXT_TAmb.SelectionStart = 0
                    TXT_TAmb.SelectionLength = TXT_TAmb.Text.Length
                End If
            End If

        Catch ex As Exception
            ' Any exception raised during the check is shown through the exception overload of
            ' ShowMessage instead of leaving the event handler.
            Call ShowMessage(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Switches the shared tracing controls into the single-value flux layout.
    ''' </summary>
    Private Sub OPT_TracingFlux_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_TracingFlux.CheckedChanged
        Dim DoIt As Boolean

        If OPT_TracingFlux.Checked = True Then
            ' A visible turns-per label means the turns layout is active, so the relayout runs
            ' only when switching from that layout or while the form is hidden during setup; a
            ' repeated Checked event with the flux layout already in place changes nothing.
            If LBL_TracingTurnsPer.Visible = True OrElse Me.Visible = False Then
                LBL_TracingFluxTurns.Text = "Flux:"
                ' The label's right edge is placed 7 pixels left of the text box.
                LBL_TracingFluxTurns.Left = TXT_TracingFluxTurns.Left - 7 - LBL_TracingFluxTurns.Width
                ' The width grows by the distance the combo moves left, which keeps its right edge
                ' fixed; for example, a combo at left 300 with the label at 250 gets 50 pixels
                ' wider and starts at 250. The width must be adjusted before Left changes, because
                ' it uses the old Left.
                CMB_TracingFluxTurns.Width += CMB_TracingFluxTurns.Left - LBL_TracingTurnsPer.Left
                CMB_TracingFluxTurns.Left = LBL_TracingTurnsPer.Left
                LBL_TracingTurnsPer.Visible = False
                LBL_TracingPower.Visible = False
                TXT_TracingPower.Visible = False
                CMB_TracingPower.Visible = False
                '===============================================================================

                'need to do this here as well to fix bug 4329
                Call UNITS.Load_HeatFlux_Units(CMB_TracingFluxTurns)

                'set new units. Data must be read from pipe class
                'only want to do this if the form is visible.  Otherwise, it can prematurely flatten an object
                If Me.Visible = True AndAlso FormPipeObj.TraceType = GlobalMod.TraceTypeEnum.Flux Then
                    ' VB's And evaluates both sides, so Change_ComboBox_ListIndex selects the
                    ' stored flux units even when the flux is zero or negative; the value is shown
                    ' only when it is positive and that selection reports success.
                    DoIt = (FormPipeObj.HeatFluxWithConvection > 0#) And Change_ComboBox_ListIndex(CMB_TracingFluxTurns, FormPipeObj.HeatFluxWithConvectionUnits, False, False, False)
                    If DoIt = True Then
                        TXT_TracingFluxTurns.Text = FormPipeObj.HeatFluxWithConvection
                    Else
                        TXT_TracingFluxTurns.Text = ""
                    End If
                Else
                    ' When the form is hidden or the pipe is traced another way, the flux box is
                    ' left empty instead of being read from FormPipeObj.
                    TXT_TracingFluxTurns.Text = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores the two-value layout, with turns per length and power per length.
    ''' </summary>
    Private Sub OPT_TracingPowerTurns_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_TracingPowerTurns.CheckedChanged
        Dim DoTurns, DoPower As Boolean

        If OPT_TracingPowerTurns.Checked = True Then
            ' A hidden turns-per label means the flux layout is showing, so this test is the
            ' reverse of the one in the flux handler.
            If LBL_TracingTurnsPer.Visible = False OrElse Me.Visible = False Then
                LBL_TracingFluxTurns.Text = "Turns:"
                LBL_TracingFluxTurns.Left = LBL_TracingPower.Left
                ' The combo sits 7 pixels right of the per label and takes the power combo's
                ' width, so the two units combos line up.
                CMB_TracingFluxTurns.Left = LBL_TracingTurnsPer.Right + 7
                CMB_TracingFluxTurns.Width = CMB_TracingPower.Width

                LBL_TracingTurnsPer.Visible = True
                LBL_TracingPower.Visible = True
                TXT_TracingPower.Visible = True
                CMB_TracingPower.Visible = True
                '===============================================================================
                'reset the units of both combo boxes
                Call UNITS.Load_Length_Units(CMB_TracingFluxTurns)
                ' Power units come from LoadUnitsInCombo with the power-per-length mask, while the
                ' turns combo gets length units.
                Call LoadUnitsInCombo(CMB_TracingPower, CInt(LenPow_Frac_UnitsMaskEnum.LengPow_Frac_Per_Length_Unit))

                'only want to do this if the form is visible.  Otherwise, it can prematurely flatten an object
                If Me.Visible = True AndAlso FormPipeObj.TraceType = TraceTypeEnum.PowerAndNumberTurns Then
                    ' Turns may be zero but power must be positive. DoPower also requires DoTurns,
                    ' so both boxes are filled together or both are cleared, and because And does
                    ' not short-circuit, both unit combos are still set from FormPipeObj.
                    DoTurns = (FormPipeObj.NumTurnsPerLen >= 0.0#) And Change_ComboBox_ListIndex(CMB_TracingFluxTurns, FormPipeObj.NumTurnsPerLenUnits, False, False, False)
                    DoPower = DoTurns And (FormPipeObj.PowerPerLen > 0.0#) And Change_ComboBox_ListIndex(CMB_TracingPower, FormPipeObj.PowerPerLenUnits, False, False, False)
                    If DoPower = True Then
                        TXT_TracingFluxTurns.Text = FormPipeObj.NumTurnsPerLen
                        TXT_TracingPower.Text = FormPipeObj.PowerPerLen
                    Else
                        TXT_TracingFluxTurns.Text = ""
                        TXT_TracingPower.Text = ""
                    End If
                Else
                    TXT_TracingFluxTurns.Text = ""
                    TXT_TracingPower.Text = ""
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' LastFluid shares the final member's value, 2, so code can bound loops or checks without
    ''' naming UserDefined.
    ''' </summary>
    Private Enum ambientFluidEnum
        AirAtAmbient
        WaterAtAmbient
        UserDefined
        LastFluid = UserDefined
    End Enum


    ''' <summary>
    ''' Column indexes 0 to 4 of GRD_Equivalent_Lengths; only equivLengthGridQuantity is editable,
    ''' and the Table, Adjusted and Total columns are written by Update_Pipe_EquivLengths_In_Form.
    ''' </summary>
    Private Enum equivLengthGridColumnsEnum
        equivLengthGridFittings
        equivLengthGridQuantity
        equivLengthGridTable
        equivLengthGridAdjusted
        equivLengthGridTotal
        equivLengthGridMax = equivLengthGridTotal
    End Enum
    ''' <summary>
    ''' Row indexes 0 to 8 for fluid data; fluidDataMaxRow repeats the last value for bounding.
    ''' </summary>
    Private Enum fluidDataEnum
        fluidDataName
        fluidDataTemperature
        fluidDataPressure
        fluidDataDensity
        fluidDataViscosity
        fluidDataVaporPressure
        fluidDataSolidConcentration
        fluidDataSolidName
        fluidDataSolidDensity
        fluidDataMaxRow = fluidDataSolidDensity
    End Enum
    ''' <summary>
    ''' Column indexes 0 to 6 of GRD_HeatTransfer; htGridColLast shares value 6 with
    ''' htGridColConvCoefficient, so writing to htGridColLast writes the convection-coefficient
    ''' column.
    ''' </summary>
    Private Enum htGridColEnum
        htGridColHeader
        htGridColApply
        htGridColConductivitySource
        htGridColConductivity
        htGridColThickness
        htGridColAreaRatio
        htGridColConvCoefficient
        htGridColLast = htGridColConvCoefficient
    End Enum
    ''' <summary>
    ''' Row indexes 0 to 6 for the heat-transfer layers, from the header through external
    ''' convection, with htGridRowLast as the bound.
    ''' </summary>
    Private Enum htGridRowEnum
        htGridRowHeader
        htGridRowFluidConvection
        htGridRowPipeWall
        htGridRowInsulation1
        htGridRowInsulation2
        htGridRowInsulation3
        htGridRowExternalConvection
        htGridRowLast = htGridRowExternalConvection
    End Enum

    ''' <summary>
    ''' Values 0 and 1 are passed to IntConvSourceText to get the source labels shown in the grid.
    ''' </summary>
    Private Enum intConvSourceEnum
        intConvSourceUserSpecified
        intConvSourceCorrelation
    End Enum

    ''' <summary>
    ''' Ten insulation arrangements valued 0 to 9; numInsulationsLast equals the last combined
    ''' arrangement, 9.
    ''' </summary>
    Private Enum numInsulationsEnum
        numInsulationsNone
        numInsulationsExternal1
        numInsulationsExternal2
        numInsulationsExternal3
        numInsulationsInternal1
        numInsulationsInternal2
        numInsulationsInternal3
        numInsulationsInternal1_External1
        numInsulationsInternal2_External1
        numInsulationsInternal1_External2
        numInsulationsLast = numInsulationsInternal1_External2
    End Enum


    ''' <summary>
    ''' Rewrites grid row 7 of GRD_HeatTransfer when the geometry changes, comparing the current
    ''' model with LastHTModelType, which this handler reads but never updates.
    ''' </summary>
    Private Sub CMB_ResistanceGeometry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_ResistanceGeometry.SelectedIndexChanged
        'Bug #2372 and #2379: if external, special case set cond columns
        'bug 2829: For the Arrow 3.0 release, set the conductivity source to user specified
        '  when resistance type is external
        'bug 2871: when geometry set to soil, need to reinstate the soil row heading.
        'bug 3224 need to fix clear criteria for conductivity and external convection model.
        'Use HT model a proxy for initial conditions
        With GRD_HeatTransfer

            ' External resistance always resets the row whatever the model history, forcing a
            ' user-specified source and blanking the conductivity and last columns.
            If (CMB_ResistanceGeometry.AFTListSelectedValue = GlobalMod.pipeInsulationGeometryTypeEnum.externalResistance) Then
                .TextMatrix(7, htGridColEnum.htGridColHeader) = "External"
                .TextMatrix(7, htGridColEnum.htGridColConductivitySource) = IntConvSourceText(intConvSourceEnum.intConvSourceUserSpecified)
                .TextMatrix(7, htGridColEnum.htGridColConductivity) = ""
                .TextMatrix(7, htGridColEnum.htGridColLast) = ""

            Else
                'not external
                If (LastHTModelType <> CMB_HeatTransferModel.AFTListSelectedValue) Then
                    ' This point is reached only when the model differs from LastHTModelType; with
                    ' an unchanged model the row keeps its existing entries.
                    If (CMB_HeatTransferModel.AFTListSelectedValue = 7) Then
                        'SOIL -- setting to soil
                        .TextMatrix(7, htGridColEnum.htGridColHeader) = "Soil" 'Add at bug 2871
                        .TextMatrix(7, htGridColEnum.htGridColConductivitySource) = "User Specified"
                        .TextMatrix(7, htGridColEnum.htGridColLast) = ""
                    ElseIf (((CMB_HeatTransferModel.AFTListSelectedValue = 2) And ((LastHTModelType = 5) Or (LastHTModelType = 6))) Or (CMB_HeatTransferModel.AFTListSelectedValue = 5) And ((LastHTModelType = 2) Or (LastHTModelType = 6)) Or (CMB_HeatTransferModel.AFTListSelectedValue = 6) And ((LastHTModelType = 5) Or (LastHTModelType = 2))) Then
                        'FORCED CONV and PIPE WALL
                        'Do nothing -- when going from wall to wall don't redo the grid
                    Else
                        ' Any other model change resets the row to External, with a correlation
                        ' source, the forced-convection model text and blank conductivity; moves
                        ' among model values 2, 5 and 6 skip this reset.
                        .TextMatrix(7, htGridColEnum.htGridColHeader) = "External"
                        .TextMatrix(7, htGridColEnum.htGridColConductivitySource) = IntConvSourceText(intConvSourceEnum.intConvSourceCorrelation)
                        .TextMatrix(7, htGridColEnum.htGridColLast) = GetExternalConvectionModelText(pipeExtConvectionEnum.ForcedConvection)
                        .TextMatrix(7, htGridColEnum.htGridColConductivity) = ""
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Help topic 632 is shown for model value 7, and 636 for every other model.
    ''' </summary>
    Private Sub BTN_AmbientHelp_Click(sender As Object, e As EventArgs) Handles BTN_AmbientHelp.Click
        'show ambient loss correlations as this question is usually concerning ambient loss correlation
        If CMB_HeatTransferModel.AFTListSelectedValue = 7 Then
            Call Get_Help(632)
        Else
            Call Get_Help(636)   'AmbientConvectionModels
        End If
    End Sub


    ''===============================================================================
    ''===============================================================================
    ''===============================================================================
    '' Code added to improve scrolling control of grids in Arrow
    ''===============================================================================
    ''===============================================================================
    ''===============================================================================
    Private Sub GRD_Equivalent_Lengths_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_Equivalent_Lengths.MouseWheel
        ' Wheel-up (positive Delta) moves the view up 5 rows while the top row is at least 1, and
        ' wheel-down moves it down 5 rows while the last row is not yet visible; in any other case
        ' the grid stays as it is.
        With GRD_Equivalent_Lengths
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub

    ''' <summary>
    ''' Uses the same 5-row wheel paging as the equivalent-length grid.
    ''' </summary>
    Private Sub GRD_Fluid_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_Fluid.MouseWheel
        With GRD_Fluid
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub

    ''' <summary>
    ''' Uses the same 5-row wheel paging as the other data grids.
    ''' </summary>
    Private Sub GRD_HeatTransfer_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_HeatTransfer.MouseWheel
        With GRD_HeatTransfer
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub

    ''' <summary>
    ''' The elevation grid moves 3 rows per wheel notch instead of 5.
    ''' </summary>
    Private Sub GRD_PipeElev_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_PipeElev.MouseWheel
        With GRD_PipeElev
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 3
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 3
            End If
        End With
    End Sub

    ''' <summary>
    ''' One field serves two meanings chosen by the heat-transfer model, buried depth or ambient
    ''' velocity, so each message names the field after the model currently selected.
    ''' </summary>
    Private Sub TXT_FluidVelocity_PipeDepth_Leave(sender As Object, e As EventArgs) Handles TXT_FluidVelocity_PipeDepth.Leave
        Dim MSG As String
        Dim TestValue As Single

        ' Blank text is accepted, while non-numeric text and values of zero or less each produce
        ' their own message. MSG stays Nothing for a valid entry, and String.IsNullOrEmpty treats
        ' Nothing as empty, so no alert is shown.
        Try
            If (String.IsNullOrEmpty(TXT_FluidVelocity_PipeDepth.Text) = False) Then
                'entry is needed
                If (Single.TryParse(TXT_FluidVelocity_PipeDepth.Text, TestValue) = False) Then
                    'not numeric
                    If (CMB_HeatTransferModel.AFTListSelectedValue = GlobalMod.pipeHeatTransferModelTypeEnum.Buried) Then
                        'is buried pipe
                        MSG = "Only real numbers allowed in Buried Pipe Depth field."
                    Else
                        'is exposed pipe
                        MSG = "Only real numbers allowed in Ambient Fluid Velocity field."
                    End If
                ElseIf (TestValue <= 0.0!) Then
                    'not greater than zero
                    If (CMB_HeatTransferModel.AFTListSelectedValue = GlobalMod.pipeHeatTransferModelTypeEnum.Buried) Then
                        'is buried pipe
                        MSG = "Buried Pipe Depth value must be greater than zero."
                    Else
                        'is exposed pipe
                        MSG = "Ambient Fluid Velocity value must be greater than zero."
                    End If
                End If
            End If
            'see if there is an error message
            If (String.IsNullOrEmpty(MSG) = False) Then
                'alert user 
                Call ShowMessage(MSG, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                'restore focus to text field
                TXT_FluidVelocity_PipeDepth.Focus()

                'select start of text
                TXT_FluidVelocity_PipeDepth.SelectionStart = 0
                ' Selecting the full text lets the next typed value replace the rejected one.
                TXT_FluidVelocity_PipeDepth.SelectionLength = TXT_FluidVelocity_PipeDepth.Text.Length
            End If
        Catch ex As Exception
            'input or conversion error
            Call ShowMessage(ex, Me, "")
        End Try

    End Sub
End Class
