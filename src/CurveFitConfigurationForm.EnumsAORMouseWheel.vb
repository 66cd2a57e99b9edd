' Declares the private enums and structures the form uses to index grid rows and columns, track
' the pump configuration status and describe its charts, and handles small UI events. The status
' is shared through PumpConfigDataStatus: clicks in the POR and AOR text boxes and the AOR option
' move it to statusCurveDone, but never while it is statusEditing. Other handlers fix or unlock
' the reference inlet conditions, hand Ctrl+V in the pressure grids to a shared paste routine,
' scroll grids by fixed row steps on the mouse wheel, pass chart axis changes to CommonControls
' and enable the graph update buttons.
Imports DevExpress.XtraCharts
Imports System.Windows.Forms

Partial Friend Class CurveFitConfigurationForm
        Inherits System.Windows.Forms.Form

#Region "Enums"


        ''' <summary>
        ''' Numbering starts at 1, so a variable of this type left at its default of zero matches no
        ''' action; the later members run from 2 to 5.
        ''' </summary>
        Private Enum ActionEnum
            ActionPaste = 1
            ActionClearTable
            ActionClearAll
            ActionImport
            ActionCopy
        End Enum

        Private Enum ConfigDataRows
            rowFixed = 0
            rowParameter = 1
            rowParameterUnits = 2
        End Enum

        ''' <summary>
        ''' The members run from 0 to 5 in order, so the explicit 5 on statusEmpty matches the value
        ''' it would get anyway. The handlers in this file only ever write statusCurveDone.
        ''' </summary>
        Private Enum ConfigStatus
            statusNONE = 0
            statusEditing
            statusCurveDone
            statusOtherData
            statusView
            statusEmpty = 5
        End Enum

        ''' <summary>
        ''' ConstVal is an array field, so it is Nothing in a new instance until an array is
        ''' assigned. NumConstants is kept beside it as a separate count.
        ''' </summary>
        Friend Structure CurveFitConstStruct
            Public NumConstants As Integer
            Public CurveFitType As GlobalMod.curvefittypeEnums
            Public ConstVal() As Single
        End Structure

        ''' <summary>
        ''' YCol, YOnRight, YDataOnly and ShowYAxisText all start as Nothing in a new instance and
        ''' must be dimensioned before they are indexed. NumYCols is stored apart from them.
        ''' </summary>
        Private Structure DataChartStruct
            Public ChartOrder As Integer
            Public DoesChartHaveData As Boolean
            Public TabCaption As String
            Public Title As String
            Public XCol As Integer
            Public NumYCols As Integer
            Public YCol() As Integer
            Public YOnRight() As Boolean
            Public YDataOnly() As Boolean
            Public ShowYAxisText() As Boolean
        End Structure

        Private Enum EditGridEnum
            editgridData = 0
            editgridPressDensity
            editgridPressEnthalpy
        End Enum

        Private Enum FluidConstantsColEnum
            FluidConstantsColDescription = 0
            FluidConstantsColValue
            FluidConstantsColUnits
        End Enum

        ''' <summary>
        ''' FluidConstantsRowLast shares the value of the acentric factor row (5), so a loop bounded
        ''' by it includes that row. A row added after it needs the alias moved as well.
        ''' </summary>
        Private Enum FluidConstantsRowEnum
            FluidConstantsRowHeader = 0
            FluidConstantsRowMw
            FluidConstantsRowZ
            FluidConstantsRowPc
            FluidConstantsRowTc
            FluidConstantsRowAcentricfactor
            FluidConstantsRowLast = FluidConstantsRowAcentricfactor
        End Enum

        ''' <summary>
        ''' colDataEff and colDataHead reuse the values of colDataTypeEffPower (5) and
        ''' colDataTypeHeadPressure (3). Converting either value to text may therefore give either
        ''' of its two names.
        ''' </summary>
        Private Enum colDataTypeEnum
            colDataTypeCount = 0
            colDataTypeTime
            colDataTypeVolMassFlow
            colDataTypeHeadPressure
            colDataTypeNPSH
            colDataTypeEffPower
            colDataTypeKVariable
            colDataTypeCvVariable
            colDataTypeHeatRate
            colDataTypeTemperature
            colDataTypeDensity
            colDataTypeDensityTable
            colDataTypeEnthalpyTable
            colDataTypeRidityCoeff
            colDataTypeSolidRatio
            colDataTypeSpecificHeat
            colDataTypeThermalConductivity
            colDataTypeVaporPressure
            colDataTypeViscosity
            colDataTypeYieldStress
            colDataTypeBulkModulus
            colDataTypePoissonRatio
            colDataTypeShearRate
            colDataTypeShearStress
            colDataTypeLogShearRate
            colDataTypeLogShearStress
            colDataTypeKvVariable
            colDataTypeVelocity
            colDataTypeAcceleration
            colDataEff = colDataTypeEffPower
            colDataHead = colDataTypeHeadPressure
        End Enum

        Friend Enum colDependantTypeEnum
            colNotCurveFit = 0
            colIndependantX
            colDependantY
        End Enum

        Private Enum colEditTypeEnum
            colEditFixed = 0
            colEditNo
            colEditYes
            colEditOptional
            colEditHidden
        End Enum

        ''' <summary>
        ''' Numbering starts at 1, so the default zero value matches no usage.
        ''' </summary>
        Private Enum formusageEnum
            formusagePump = 1
            formusageNonPumpJct
            formusageFluidProperties
            formusagePipeProperties
            formusageInsulationProperties
            formusageSpecialValve
            formusageHexHeatRate
            formusageReliefValve
            formusageSolidProperties
            formusageNSLPowerLaw
            formusageNSLBinghamPlastic
            formusageCheckValveDecelData
        End Enum

        Friend Enum pumpcomptypeEnum
            pumpcomptypePump = 0
            pumpcomptypeCompressor
            pumpcomptypeFan
            pumpcomptypePAT
        End Enum

        Private Enum pumpconfigtype
            configSimple = 0
            configMultiple
            configOther
        End Enum

#End Region

#Region "Form Implementation to Display SpecForm"

#End Region

#Region "CurveFit Enhancement"

#End Region



#Region "AOR - Selection of Reverse Curve Data Points to Calculate VacuumCavitationSpeed"
        ''' <summary>
        ''' CheckedChanged fires on both check and uncheck, but this handler only acts when the
        ''' option becomes checked, and it never disables anything. Which controls it enables
        ''' depends on GlobalMod.EnableMisaVoFeatures. With that flag set, all four AOR text boxes
        ''' (low and high flow, at full and minimum speed) are enabled. Without it, only the two
        ''' full-speed boxes and the lower and upper units labels are enabled.
        ''' </summary>
        Private Sub OPT_AORUserSpec_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_AORUserSpec.CheckedChanged
            If OPT_AORUserSpec.Checked Then
                If Me.PumpConfigDataStatus <> ConfigStatus.statusEditing Then
                    Me.PumpConfigDataStatus = ConfigStatus.statusCurveDone
                End If
                If GlobalMod.EnableMisaVoFeatures Then
                    LBL_AORFlowUnits.Enabled = True
                    LBL_AORLowFlow.Enabled = True
                    LBL_AORHighFlow.Enabled = True
                    LBL_AORFullSpeed.Enabled = True
                    LBL_AORMinSpeed.Enabled = True
                    CommonControls.EnableTextBox(TXT_AORLowFlowFullSpeed, True, False, False)
                    CommonControls.EnableTextBox(TXT_AORLowFlowMinSpeed, True, False, False)
                    CommonControls.EnableTextBox(TXT_AORHighFlowFullSpeed, True, False, False)
                    CommonControls.EnableTextBox(TXT_AORHighFlowMinSpeed, True, False, False)
                Else
                    ' This branch leaves both minimum-speed text boxes in whatever state they
                    ' already had, even though it enables LBL_AORMinSpeed.
                    LBL_AORFlowUnitsLower.Enabled = True
                    LBL_AORFlowUnitsUpper.Enabled = True
                    LBL_AORFullSpeed.Enabled = True
                    LBL_AORMinSpeed.Enabled = True
                    CommonControls.EnableTextBox(TXT_AORLowFlowFullSpeed, True, False, False)
                    CommonControls.EnableTextBox(TXT_AORHighFlowFullSpeed, True, False, False)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Clicking in the field moves the status to statusCurveDone from any state other than
        ''' statusEditing, so an editing session in progress keeps its status.
        ''' </summary>
        Private Sub TXT_PORLow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_PORLow.Click
            If Me.PumpConfigDataStatus <> ConfigStatus.statusEditing Then
                Me.PumpConfigDataStatus = ConfigStatus.statusCurveDone
            End If
        End Sub

        ''' <summary>
        ''' Follows the same status rule as TXT_PORLow_Click.
        ''' </summary>
        Private Sub TXT_PORHigh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_PORHigh.Click
            If Me.PumpConfigDataStatus <> ConfigStatus.statusEditing Then
                Me.PumpConfigDataStatus = ConfigStatus.statusCurveDone
            End If
        End Sub

        ''' <summary>
        ''' This handler and the three AOR click handlers after it repeat the POR status rule for
        ''' each of the four AOR flow and speed boxes.
        ''' </summary>
        Private Sub TXT_AORHighFlowFullSpeed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_AORHighFlowFullSpeed.Click
            If Me.PumpConfigDataStatus <> ConfigStatus.statusEditing Then
                Me.PumpConfigDataStatus = ConfigStatus.statusCurveDone
            End If
        End Sub

        Private Sub TXT_AORHighFlowMinSpeed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_AORHighFlowMinSpeed.Click
            If Me.PumpConfigDataStatus <> ConfigStatus.statusEditing Then
                Me.PumpConfigDataStatus = ConfigStatus.statusCurveDone
            End If
        End Sub

        Private Sub TXT_AORLowFlowFullSpeed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_AORLowFlowFullSpeed.Click
            If Me.PumpConfigDataStatus <> ConfigStatus.statusEditing Then
                Me.PumpConfigDataStatus = ConfigStatus.statusCurveDone
            End If
        End Sub

        Private Sub TXT_AORLowFlowMinSpeed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_AORLowFlowMinSpeed.Click
            If Me.PumpConfigDataStatus <> ConfigStatus.statusEditing Then
                Me.PumpConfigDataStatus = ConfigStatus.statusCurveDone
            End If
        End Sub
#End Region

#Region "End of Reference Inlet Section"
        ''' <summary>
        ''' Checked is never tested here, so the ISO values are written and the four fields are
        ''' disabled both when this option is checked and when it is unchecked. Only
        ''' OPT_UserSpecifiedInletConditions_CheckedChanged enables the fields again.
        ''' </summary>
        Private Sub OPT_ISOConditions_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ISOConditions.CheckedChanged
            TXT_RefInletStaticPressure.Text = 14.7
            TXT_RefInletStaticTemperature.Text = 59
            ' The units are set together with the numbers so that 14.7 is read as psia and 59 as
            ' deg F.
            CMB_RefInletStaticPressureUnits.Text = "psia"
            CMB_RefInletStaticTemperatureUnits.Text = "deg F"
            TXT_RefInletStaticPressure.Enabled = False
            TXT_RefInletStaticTemperature.Enabled = False
            CMB_RefInletStaticPressureUnits.Enabled = False
            CMB_RefInletStaticTemperatureUnits.Enabled = False

        End Sub

        ''' <summary>
        ''' This handler only enables the fields, so whatever values are already in them stay as the
        ''' starting point for the user's edits. It also runs, unconditionally, when the option is
        ''' unchecked.
        ''' </summary>
        Private Sub OPT_UserSpecifiedInletConditions_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_UserSpecifiedInletConditions.CheckedChanged
            TXT_RefInletStaticPressure.Enabled = True
            TXT_RefInletStaticTemperature.Enabled = True
            CMB_RefInletStaticPressureUnits.Enabled = True
            CMB_RefInletStaticTemperatureUnits.Enabled = True
        End Sub

        ''' <summary>
        ''' Only the combination of the Control modifier and the V key is handled; other key strokes
        ''' pass through untouched.
        ''' </summary>
        Private Sub GRD_PressDensity_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_PressDensity.KeyDownEdit
            If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then

                'control-V pressed
                Me.BTN_EditDensityPressures.Focus()
                JUNCTION.SpecWindowPasteMultipliers(GRD_PressDensity)

            End If
        End Sub

        ''' <summary>
        ''' Follows the same Ctrl+V path as the density grid, but moves focus to the enthalpy button
        ''' and passes GRD_PressEnthalpy.
        ''' </summary>
        Private Sub GRD_PressEnthalpy_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_PressEnthalpy.KeyDownEdit
            If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then

                'control-V pressed
                Me.BTN_EditEnthalpyPressures.Focus()
                JUNCTION.SpecWindowPasteMultipliers(GRD_PressEnthalpy)

            End If
        End Sub

        ''' <summary>
        ''' A positive Delta (wheel up) scrolls up 3 rows, but only while TopRow is at least 1; for
        ''' example, TopRow 7 becomes 4. A negative Delta scrolls down 3 rows only while BottomRow
        ''' is above the last row index (Rows - 1); for example, TopRow 10 becomes 13.
        ''' </summary>
        Private Sub GRD_Constants_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_Constants.MouseWheel
            With Me.GRD_Constants
                If e.Delta > 0 And .TopRow >= 1 Then
                    .TopRow -= 3
                ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                    .TopRow += 3
                End If
            End With
        End Sub

        ''' <summary>
        ''' Uses the same wheel rule as GRD_Constants with a step of 5 rows. For example, with
        ''' TopRow at 3, wheel up gives -2. Nothing here clamps that value; what happens to it is
        ''' left to the grid.
        ''' </summary>
        Private Sub GRD_Data_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_Data.MouseWheel
            With Me.GRD_Data
                If e.Delta > 0 And .TopRow >= 1 Then
                    .TopRow -= 5
                ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                    .TopRow += 5
                End If
            End With
        End Sub

        ''' <summary>
        ''' Uses the same 3-row wheel rule as GRD_Constants.
        ''' </summary>
        Private Sub GRD_FluidConstants_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_FluidConstants.MouseWheel
            With Me.GRD_FluidConstants
                If e.Delta > 0 And .TopRow >= 1 Then
                    .TopRow -= 3
                ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                    .TopRow += 3
                End If
            End With
        End Sub

        ''' <summary>
        ''' Uses the same 5-row wheel step as GRD_Data.
        ''' </summary>
        Private Sub GRD_MeshData_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_MeshData.MouseWheel
            With Me.GRD_MeshData
                If e.Delta > 0 And .TopRow >= 1 Then
                    .TopRow -= 5
                ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                    .TopRow += 5
                End If
            End With
        End Sub

        ''' <summary>
        ''' Uses a 3-row step, like the other constants and pressure grids.
        ''' </summary>
        Private Sub GRD_PressDensity_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PressDensity.MouseWheel
            With Me.GRD_PressDensity
                If e.Delta > 0 And .TopRow >= 1 Then
                    .TopRow -= 3
                ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                    .TopRow += 3
                End If
            End With
        End Sub

        ''' <summary>
        ''' Uses a 3-row step, the same as GRD_PressDensity.
        ''' </summary>
        Private Sub GRD_PressEnthalpy_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PressEnthalpy.MouseWheel
            With Me.GRD_PressEnthalpy
                If e.Delta > 0 And .TopRow >= 1 Then
                    .TopRow -= 3
                ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                    .TopRow += 3
                End If
            End With
        End Sub

        ''' <summary>
        ''' A single handler serves all six curve charts. The sender identifies which chart changed
        ''' and is passed through together with the event arguments.
        ''' </summary>
        Private Sub QG_AxisScaleChanged(ByVal sender As Object, ByVal e As DevExpress.XtraCharts.AxisScaleChangedEventArgs) Handles GRA_Curve_0.AxisScaleChanged, GRA_Curve_1.AxisScaleChanged, GRA_Curve_2.AxisScaleChanged, GRA_Curve_3.AxisScaleChanged, GRA_Curve_4.AxisScaleChanged, GRA_Curve_5.AxisScaleChanged

            CommonControls.QuickGraphAxisChangedEvent(sender, e)

        End Sub

#End Region

#Region "Handle MaxX property changes within tables"
        ''' <summary>
        ''' An edit in any one of the six MaxX boxes enables all six update buttons, not only the
        ''' button on the matching tab.
        ''' </summary>
        Private Sub MaxXChanged(ByVal s As Object, ByVal e As EventArgs) Handles TXT_MaxX_0.TextChanged, TXT_MaxX_1.TextChanged, TXT_MaxX_2.TextChanged, TXT_MaxX_3.TextChanged, TXT_MaxX_4.TextChanged, TXT_MaxX_5.TextChanged
            Me.BTN_UpdateGraph_0.Enabled = True
            Me.BTN_UpdateGraph_1.Enabled = True
            Me.BTN_UpdateGraph_2.Enabled = True
            Me.BTN_UpdateGraph_3.Enabled = True
            Me.BTN_UpdateGraph_4.Enabled = True
            Me.BTN_UpdateGraph_5.Enabled = True
        End Sub

#End Region

End Class
