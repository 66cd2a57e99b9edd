' Supports the curve-fit configuration form with read access to stored configurations, a status
' property that drives the status label and Accept button, a check on entered pump efficiencies,
' and the grid's drop-down lists. Combo-box text is turned into numeric type codes; the flow,
' pressure and power codes are then turned into unit-type codes that GetGridComboUnitString uses
' to fill a grid column's unit list. The text-to-code functions and the code-to-unit functions
' share the same codes: 0, 1 and 8 for pressure, and 0 and 1 for power. Most members branch on the
' shared field mvarFormUsageType, so it must be set before they run.
Option Strict Off
Option Explicit On

Imports DevExpress.XtraEditors.Repository
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    Public WithEvents CMB_RefInletStaticTemperatureUnits As CodeBase.AFTComboBox
    Public WithEvents CMB_RefInletStaticPressureUnits As CodeBase.AFTComboBox
    Public WithEvents LBL_RefInletStaticPressure As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label

    ''' <summary>
    ''' As the Default property, it lets callers index the form directly. Indexes are 1-based and
    ''' run from 1 to mvarNumPumpConfigs. With 3 configurations, Index 0 or 4 skips the assignment
    ''' and returns the property's default value. On Error Resume Next also turns any error in the
    ''' read into that default.
    ''' </summary>
    Default Friend ReadOnly Property ConfigRawData(ByVal Index As Integer) As CRawDataSet
        Get
            On Error Resume Next

            If Index > 0 And Index <= mvarNumPumpConfigs Then
                ConfigRawData = mvarConfigRawData(Index)
            End If

        End Get
    End Property

    ''' <summary>
    ''' Gives the upper bound of the 1-based indexes that ConfigRawData and OrigainalConfigIndex
    ''' accept.
    ''' </summary>
    Friend ReadOnly Property NumConfigs As Integer
        Get
            NumConfigs = mvarNumPumpConfigs
        End Get
    End Property

    ''' <summary>
    ''' Uses the same bounds as ConfigRawData. An index outside 1 to mvarNumPumpConfigs returns 0,
    ''' the Integer default.
    ''' </summary>
    Friend ReadOnly Property OrigainalConfigIndex(ByVal Index As Integer) As Integer
        Get
            On Error Resume Next

            If Index > 0 And Index <= mvarNumPumpConfigs Then
                OrigainalConfigIndex = mvarOriginalConfigIndex(Index)
            End If

        End Get
    End Property

    ''===============================================================================
    ''    INPUT DATA TRACKING
    ''-------------------------------------------------------------------------------

    'This variable stores the config data status for the PumpConfigDataStatus
    'property procedures.

    '======================================================================

    Private Property PumpConfigDataStatus() As ConfigStatus
        Get
            PumpConfigDataStatus = mvarPumpConfigDataStatus
        End Get
        Set(ByVal Value As ConfigStatus)
            ' The status is stored before any early exit, so the getter reports the new value even
            ' when the label and button are left untouched.
            mvarPumpConfigDataStatus = Value

            'Ignore this if called from pump/jct dialog
            If mvarFormUsageType = formusageEnum.formusageNonPumpJct Then Exit Property
            ' Relief-valve and special-valve usages also skip the status display, along with the
            ' non-pump junction case above.
            If mvarFormUsageType = formusageEnum.formusageReliefValve Then Exit Property
            If mvarFormUsageType = formusageEnum.formusageSpecialValve Then Exit Property

            'Ignore for a simple configuration
            If mvarConfigType = pumpconfigtype.configSimple Then Exit Property

            ' Each status sets the label text, its colors and BTN_Accept. Only statusCurveDone and
            ' statusOtherData enable Accept; every other status disables it.
            Select Case mvarPumpConfigDataStatus

                Case ConfigStatus.statusNONE
                    ' With no configurations yet, the user is told to create the first one.
                    ' Otherwise the user is asked to pick an existing one or create a new one.
                    If mvarNumPumpConfigs = 0 Then
                        With LBL_ConfigurationStatus
                            .Text = "Click the Create button to define the first configuration."
                            .BackColor = Color.Lime
                            .ForeColor = Color.Black
                        End With

                        With BTN_Accept
                            .Enabled = False
                        End With
                    Else
                        With LBL_ConfigurationStatus
                            .Text = "No configuration selected. Select an existing configuration or click the Create button to create a new one."
                            .BackColor = Color.Lime
                            .ForeColor = Color.Black
                        End With

                        With BTN_Accept
                            .Enabled = False
                        End With
                    End If

                Case ConfigStatus.statusView
                    With LBL_ConfigurationStatus
                        .Text = "Configuration selected but no changes made. If desired, you can now modify the data for this configuration."
                        .BackColor = Color.Black
                        .ForeColor = Color.White
                    End With

                    With BTN_Accept
                        .Enabled = False
                    End With

                Case ConfigStatus.statusEditing
                    With LBL_ConfigurationStatus
                        .Text = "Editing configuration. Curve fit not completed yet."
                        .BackColor = Color.Red
                        .ForeColor = Color.White
                    End With

                    With BTN_Accept
                        .Enabled = False
                    End With

                Case ConfigStatus.statusCurveDone, ConfigStatus.statusOtherData
                    With LBL_ConfigurationStatus
                        .Text = "Configuration completed but not yet updated. Click the 'Update Configuration Now' button to keep this data."
                        .BackColor = Color.Yellow
                        .ForeColor = Color.Black
                    End With

                    With BTN_Accept
                        .Enabled = True
                    End With

            End Select
        End Set
    End Property

    ''' <summary>
    ''' Maps a column data type to a position in LST_CurveFitComponents through
    ''' GetCurveFitIndexForType. When reading, any negative position counts as unchecked, so no list
    ''' item is touched.
    ''' </summary>
    Private Property ItemSelectedToFitCurve(ByVal ParameterIndex As Integer) As Boolean
        Get
            Dim ListIndex As Integer
            With LST_CurveFitComponents
                ListIndex = GetCurveFitIndexForType(ParameterIndex)
                If ListIndex >= 0 Then
                    ItemSelectedToFitCurve = .GetItemChecked(ListIndex)
                Else
                    ItemSelectedToFitCurve = False
                End If
            End With
        End Get
        Set(ByVal Value As Boolean)
            ' A mapped position of -3 is sent to list item 1 when writing.
            If GetCurveFitIndexForType(ParameterIndex) = -3 Then
                LST_CurveFitComponents.SetItemChecked(1, Value)
            Else
                LST_CurveFitComponents.SetItemChecked(GetCurveFitIndexForType(ParameterIndex), Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns True unless the largest efficiency entered fails a range check. The check runs only
    ''' for pump usage, with the efficiency/power item checked and PowerType 0. The percentage is
    ''' the value MaxMinSet returns for MaxFlag, times the number read from the text of grid row 2
    ''' in that column, times 100. For example, 0.9 with a row-2 factor of 1 gives 90, which passes.
    ''' If DisplayMessage is False, an out-of-range value returns False without a prompt. Otherwise
    ''' the user's Yes or No decides the result.
    ''' </summary>
    Private Function EfficiencyDataOK(Optional ByRef DisplayMessage As Boolean = True) As Boolean
        Dim Col As Integer, ValidRows As Integer, Value As Single, percentE As Single, PercentEFrmt As String
        Dim Result As DialogResult
        Dim CursorHourglass As Cursor
        Dim EfficiencyDataFromUnits() As Single, EfficiencyValues() As Single
        Dim s As String


        ' The current cursor is saved because each prompt switches to the default cursor, and it
        ' is restored after the message.
        CursorHourglass = Cursor.Current
        EfficiencyDataOK = True

        If mvarFormUsageType <> formusageEnum.formusagePump OrElse _
           Not ItemSelectedToFitCurve(colDataTypeEnum.colDataTypeEffPower) OrElse PowerType <> 0 Then _
           Exit Function

        'Are efficiencies to be fitted. Check the data.
        Col = GetGridColForDataType(colDataTypeEnum.colDataTypeEffPower)
        LoadDataFromGrid(1, Col, ValidRows, EfficiencyDataFromUnits, EfficiencyValues)
        ' If the column has no valid rows there is nothing to check, and the result stays True.
        If ValidRows = 0 Then Exit Function
        Value = MaxMinSet(ValidRows, EfficiencyValues, MaxMinEnum.MaxFlag)

        percentE = 100.0# * Value * Convert_To_Decimal(GRD_Data.Cell(CellPropertySettings.flexcpText, 2, Col))

        If percentE > 100.0# Then
            If DisplayMessage Then
                Cursor.Current = Cursors.Default
                ' The format depends on how far the value is above 100. 150.3 shows as "150" and
                ' 100.5 as "100.50". 100.005 uses the last format and shows as "100.005", so a
                ' value just over the limit is not displayed as "100.00".
                If percentE >= 101.0# Then
                    PercentEFrmt = Format(percentE, "##########000")
                ElseIf percentE >= 100.01 Then
                    PercentEFrmt = Format(percentE, "000.00")
                Else
                    PercentEFrmt = Format(percentE, "000.00###")
                End If
                s = "The maximum pump efficiency entered is " & PercentEFrmt & "%."
                s &= " The largest possible value is 100%. Do you want to continue?"
                ' Button2 (No) is the default, so pressing Enter rejects the data.
                Result = ShowMessage(s, MessageBoxButtons.YesNo,
                             MessageBoxIcon.Warning, Me, defaultButton:=MessageBoxDefaultButton.Button2)
                If Result = System.Windows.Forms.DialogResult.Yes Then
                    EfficiencyDataOK = True
                ElseIf Result = System.Windows.Forms.DialogResult.No Then
                    EfficiencyDataOK = False
                End If
            Else
                EfficiencyDataOK = False
            End If
            Cursor.Current = CursorHourglass

        ElseIf percentE <= 1.0# Then
            If DisplayMessage Then
                Cursor.Current = Cursors.Default
                s = "The maximum pump efficiency entered is " & FormatStandard(percentE) & "%."
                s &= " Typical pump efficiencies are much larger than this. Do you want to continue?"
                Result = ShowMessage(s, MessageBoxButtons.YesNo,
                             MessageBoxIcon.Warning, Me, defaultButton:=MessageBoxDefaultButton.Button2)
                If Result = System.Windows.Forms.DialogResult.Yes Then
                    EfficiencyDataOK = True
                Else
                    EfficiencyDataOK = False
                End If
            Else
                EfficiencyDataOK = False
            End If
            Cursor.Current = CursorHourglass
        End If
    End Function

    ''' <summary>
    ''' The return type is not declared, so it is Object. Flow codes other than 0 to 3 return
    ''' Nothing, which becomes 0 when assigned to the Integer UnitType in
    ''' SetGridParameterUnitsComboBoxLists. Reynolds maps to -1, which means the column gets no unit
    ''' list.
    ''' </summary>
    Private Function FlowParameterUnitType(ByRef FlowType As Integer)
        Select Case FlowType
            Case 0 'Volumetric
                FlowParameterUnitType = 4
            Case 1 'Mass
                FlowParameterUnitType = 5
            Case 2 'Velocity
                FlowParameterUnitType = 3
            Case 3 'Reynolds
                FlowParameterUnitType = -1
        End Select

    End Function

    ''' <summary>
    ''' Matches the exact combo text. Text that matches none of the options leaves the result at 0,
    ''' the same code as Volumetric.
    ''' </summary>
    Private Function GetFlowTypeFromComboText(ByRef FlowTypeText As String) As Integer
        If FlowTypeText = "Volumetric" Then
            GetFlowTypeFromComboText = 0
        ElseIf FlowTypeText = "Mass" Then
            GetFlowTypeFromComboText = 1
        ElseIf FlowTypeText = "Velocity" Then
            GetFlowTypeFromComboText = 2
        ElseIf FlowTypeText = "Reynolds" Then
            GetFlowTypeFromComboText = 3
        End If
    End Function

    ''' <summary>
    ''' The codes 0, 1 and 8 are the cases handled by PressureParameterUnitType. Text that matches
    ''' no option returns 0, the Head code.
    ''' </summary>
    Private Function GetPressureTypeFromComboText(ByRef PressureTypeText As String) As Integer
        If PressureTypeText = "Pressure" Then
            GetPressureTypeFromComboText = 1
        ElseIf PressureTypeText = "Head" Then
            GetPressureTypeFromComboText = 0
        ElseIf PressureTypeText = "Compression Ratio" Then
            GetPressureTypeFromComboText = 8
        End If
    End Function

    ''' <summary>
    ''' Text that matches no option returns 0, the same as Efficiency, which is the code that
    ''' EfficiencyDataOK checks.
    ''' </summary>
    Private Function GetPowerTypeFromComboText(ByRef PowerTypeText As String) As Integer
        If PowerTypeText = "Efficiency" Then
            GetPowerTypeFromComboText = 0
        ElseIf PowerTypeText = "Power" Then
            GetPowerTypeFromComboText = 1
        End If
    End Function

    ''' <summary>
    ''' Pressure maps to 6 only for a relief valve that also has UsePressureNotDeltaP set, and to 11
    ''' otherwise. The And operator evaluates both operands.
    ''' </summary>
    Private Function PressureParameterUnitType(ByRef PressureType As Integer)
        Select Case PressureType
            Case 0 'Head
                PressureParameterUnitType = 0
            Case 1 'Pressure
                If mvarFormUsageType = formusageEnum.formusageReliefValve And _
                   UsePressureNotDeltaP Then
                    PressureParameterUnitType = 6
                Else
                    PressureParameterUnitType = 11
                End If
            ' Compression Ratio maps to the same unit code, 22, that EfficiencyParameterUnitType
            ' uses for Efficiency.
            Case 8 'Compression Ratio
                PressureParameterUnitType = 22
        End Select
    End Function

    Private Function EfficiencyParameterUnitType(ByRef EfficiencyType As Integer)
        Select Case EfficiencyType
            Case 0 'Efficiency
                EfficiencyParameterUnitType = 22
            Case 1 'Power
                EfficiencyParameterUnitType = 9
        End Select
    End Function

    ''' <summary>
    ''' Picks a unit-type code for the column from its data type and loads the matching unit list
    ''' into the grid. Flow, pressure and efficiency columns depend on the current FlowType,
    ''' PressureType and PowerType, so those must be set first. A data type not listed leaves
    ''' UnitType at 0.
    ''' </summary>
    Private Sub SetGridParameterUnitsComboBoxLists(ByRef Col As Integer, ByRef Cancel As Boolean)

        Dim UnitType As Integer

        Select Case ColDataType(Col)
            Case colDataTypeEnum.colDataTypeTemperature
                UnitType = 7
            Case colDataTypeEnum.colDataTypeVolMassFlow
                UnitType = FlowParameterUnitType(FlowType)
            Case colDataTypeEnum.colDataTypeHeadPressure
                UnitType = PressureParameterUnitType(PressureType)
            Case colDataTypeEnum.colDataTypeNPSH
                Cancel = True
            Case colDataTypeEnum.colDataTypeEffPower
                UnitType = EfficiencyParameterUnitType(PowerType)

            Case colDataTypeEnum.colDataTypeKVariable
                ' K loss factors and Poisson ratio use -1, which means there are no units, so the
                ' unit edit is cancelled below.
                UnitType = -1

            Case colDataTypeEnum.colDataTypeCvVariable
                UnitType = 31
            Case colDataTypeEnum.colDataTypeKvVariable
                UnitType = 40

            Case colDataTypeEnum.colDataTypeHeatRate
                UnitType = 25

            Case colDataTypeEnum.colDataTypeDensity
                UnitType = 8
            Case colDataTypeEnum.colDataTypeDensityTable
                UnitType = 8
            Case colDataTypeEnum.colDataTypeEnthalpyTable
                UnitType = 21
            Case colDataTypeEnum.colDataTypeRidityCoeff
                UnitType = 19
            Case colDataTypeEnum.colDataTypeSpecificHeat
                UnitType = 16
            Case colDataTypeEnum.colDataTypeThermalConductivity
                UnitType = 15
            Case colDataTypeEnum.colDataTypeVaporPressure
                UnitType = 6
            Case colDataTypeEnum.colDataTypeViscosity
                UnitType = 19
            Case colDataTypeEnum.colDataTypeYieldStress
                UnitType = 12
            Case colDataTypeEnum.colDataTypeShearRate
                UnitType = 39
            Case colDataTypeEnum.colDataTypeShearStress
                UnitType = 12
            Case colDataTypeEnum.colDataTypeBulkModulus
                UnitType = 12
            Case colDataTypeEnum.colDataTypePoissonRatio
                UnitType = -1
            Case colDataTypeEnum.colDataTypeAcceleration
                UnitType = 41
            Case colDataTypeEnum.colDataTypeVelocity
                UnitType = 3
        End Select

        With GRD_Data
            ' A negative code sets Cancel through ByRef, so no combo list is assigned.
            If UnitType < 0 Then
                Cancel = True
            Else
                .ComboList = GetGridComboUnitString(UnitType)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Fills the grid's parameter-type drop-down for the column according to the form usage. The
    ''' pump and flow texts are the ones that GetFlowTypeFromComboText, GetPressureTypeFromComboText
    ''' and GetPowerTypeFromComboText recognize. A column that matches no case keeps its current
    ''' ComboList, and Cancel is left unchanged.
    ''' </summary>
    Private Sub SetGridParameterComboBoxLists(ByRef Col As Integer, ByRef Cancel As Boolean)

        With GRD_Data

            Select Case mvarFormUsageType
                Case formusageEnum.formusagePump
                    Select Case ColDataType(Col)
                        Case colDataTypeEnum.colDataTypeVolMassFlow
                            .ComboList = "Volumetric|Mass"
                        Case colDataTypeEnum.colDataTypeHeadPressure
                            .ComboList = "Head|Pressure|Compression Ratio"
                        Case colDataTypeEnum.colDataTypeNPSH
                            Cancel = True
                        Case colDataTypeEnum.colDataTypeEffPower
                            'OK but can only be effic for a PAT
                            If PumpCompType = pumpcomptypeEnum.pumpcomptypePAT Then
                                .ComboList = "Efficiency"
                            Else
                                .ComboList = "Efficiency|Power"
                            End If
                    End Select

                Case formusageEnum.formusageNonPumpJct, formusageEnum.formusageReliefValve
                    'Flow table
                    Select Case ColDataType(Col)
                        'No head/pressure table
                        Case colDataTypeEnum.colDataTypeVolMassFlow
                            ' Spray junctions are limited to volumetric and mass flow, without
                            ' Velocity or Reynolds.
                            If JctIsSpray Then
                                .ComboList = "Volumetric|Mass"
                            Else
                                .ComboList = "Volumetric|Mass|Velocity|Reynolds"
                            End If

                        Case colDataTypeEnum.colDataTypeKVariable, colDataTypeEnum.colDataTypeCvVariable, colDataTypeEnum.colDataTypeKvVariable
                            .ComboList = "Loss Factor"

                    End Select

                ' No list is set for these usages, and Cancel is left as the caller passed it.
                Case formusageEnum.formusageSpecialValve
                    'Cannot handle special valves

                Case formusageEnum.formusageFluidProperties
                    'Only requires temperature, which should have no combobox.

                Case formusageEnum.formusageCheckValveDecelData
                    'Works only with velocity, which should have no combobox

                Case formusageEnum.formusageHexHeatRate
                    'Grid data could be mass, volume, or heat rate
                    Select Case ColDataType(Col)
                        Case colDataTypeEnum.colDataTypeVolMassFlow
                            .ComboList = "Volumetric|Mass"
                        Case colDataTypeEnum.colDataTypeHeatRate
                            .ComboList = "Heat Rate"
                    End Select
            End Select

        End With

    End Sub

    ''' <summary>
    ''' D50 and D85 are recalculated from the grid only while CHK_UseMeshData is checked; otherwise
    ''' a unit change does nothing here.
    ''' </summary>
    Private Sub CMB_D50_Units_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_D50_Units.SelectedIndexChanged
        If CHK_UseMeshData.Checked Then
            UpdateD50D85FromGrid()
        End If
    End Sub

End Class
