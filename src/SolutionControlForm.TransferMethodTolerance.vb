' Checks the solution-control form's entries and copies them into SolutionData. DataOnCloseOK runs
' the range checks, sets CloseFormFlag to False when one of its own inline checks fails, and
' returns True only when DataErrorFlag stays clear. TransferSolutionData then copies the selected
' blocks into SolutionData, passing one CompleteDefinition flag by reference through the
' tolerance, method and general transfers, and stores the final flag in
' FORMMDI.SolutionFormDataComplete. Option buttons become integer codes, such as method 2 to 7 and
' tolerance type 0 to 3, and later steps branch on those codes.
Partial Friend Class SolutionControlForm
    Inherits System.Windows.Forms.Form

#Region " Data Transfer Declarations "

    ''' <summary>
    ''' Validates every field before the form closes and returns the opposite of DataErrorFlag.
    ''' CloseFormFlag starts out True, and the two inline checks below set it to False.
    ''' </summary>
    Friend Function DataOnCloseOK() As Boolean

        ' The wait cursor is set here and is not restored anywhere in this method.
        Cursor.Current = Cursors.WaitCursor

        'Initially assume the form can close
        CloseFormFlag = True

        'Indicate that data error has NOT occured
        Dim DataErrorFlag As Boolean = False

        'Check the Tolerance Magnitude Values
        CheckParameterMagnitude(TXT_Flowrate_Tolerance_Absolute, "Flow Rate Tolerance", 0.0F, magnitudeValueTypeEnum.GT, 0.0F, magnitudeValueTypeEnum.DT, DataErrorFlag, False)
        ' Each call passes a lower bound with its comparison kind, then an upper bound with its
        ' own kind, and shares DataErrorFlag. For the absolute and relative tolerances, the lower
        ' bound is 0 with GT.
        CheckParameterMagnitude(TXT_Pressure_Tolerance_Absolute, "Pressure Tolerance", 0.0F, magnitudeValueTypeEnum.GT, 0.0F, magnitudeValueTypeEnum.DT, DataErrorFlag, False)
        CheckParameterMagnitude(TXT_Enthalpy_Tolerance_Absolute, "Enthalpy Tolerance", 0.0F, magnitudeValueTypeEnum.GT, 0.0F, magnitudeValueTypeEnum.DT, DataErrorFlag, False)
        CheckParameterMagnitude(TXT_Concentration_Tolerance_Absolute, "Concentration", 0.0F, magnitudeValueTypeEnum.GT, 0.0F, magnitudeValueTypeEnum.DT, DataErrorFlag, False)
        ' The relative tolerances reuse the same labels as the absolute ones, so a message shows
        ' the same name for either box.
        CheckParameterMagnitude(TXT_Flowrate_Tolerance_Relative, "Flow Rate Tolerance", 0.0F, magnitudeValueTypeEnum.GT, 0.0F, magnitudeValueTypeEnum.DT, DataErrorFlag, False)
        CheckParameterMagnitude(TXT_Pressure_Tolerance_Relative, "Pressure Tolerance", 0.0F, magnitudeValueTypeEnum.GT, 0.0F, magnitudeValueTypeEnum.DT, DataErrorFlag, False)
        CheckParameterMagnitude(TXT_Enthalpy_Tolerance_Relative, "Enthalpy Tolerance", 0.0F, magnitudeValueTypeEnum.GT, 0.0F, magnitudeValueTypeEnum.DT, DataErrorFlag, False)
        CheckParameterMagnitude(TXT_Concentration_Tolerance_Relative, "Concentration", 0.0F, magnitudeValueTypeEnum.GT, 0.0F, magnitudeValueTypeEnum.DT, DataErrorFlag, False)
        ' The three relaxation factors are the only checks here that pass an upper bound of 1.0
        ' together with GE.
        CheckParameterMagnitude(TXT_FlowRelaxation, "Flow Relaxation", 0.0F, magnitudeValueTypeEnum.GT, 1.0F, magnitudeValueTypeEnum.GE, DataErrorFlag, False)
        CheckParameterMagnitude(TXT_PressureRelaxation, "Pressure Relaxation", 0.0F, magnitudeValueTypeEnum.GT, 1.0F, magnitudeValueTypeEnum.GE, DataErrorFlag, False)
        CheckParameterMagnitude(TXT_ResistanceRelaxation, "Resistance Relaxation", 0.0F, magnitudeValueTypeEnum.GT, 1.0F, magnitudeValueTypeEnum.GE, DataErrorFlag, False)
        CheckParameterMagnitude(TXT_LocalIterations, "Local Iterations", 0.0F, magnitudeValueTypeEnum.GT, 0.0F, magnitudeValueTypeEnum.DT, DataErrorFlag, False)
        ' This is the only check in the first group that uses a lower bound of 1.0 with GE, where
        ' the others use 0 with GT.
        CheckParameterMagnitude(TXT_LocalIterationTolerance, "Allowable Tolerance Violation", 1.0F, magnitudeValueTypeEnum.GE, 0.0F, magnitudeValueTypeEnum.DT, DataErrorFlag, False)

        'Solution Method Data

        'If in Mach or Length Marching or Limits Mode then...
        If OPT_SolutionMethod_MachMarch.Checked = True Or OPT_SolutionMethod_LengthMarch.Checked = True Or OPT_SolutionMethod_MachLengthLimits.Checked = True Or OPT_SolutionMethod_LengthMachLimits.Checked = True Then

            'Check segment parameters
            CheckParameterMagnitude(TXT_LengthSegments, "Length Segment Size", 0.0F, magnitudeValueTypeEnum.GT, 1.0F, magnitudeValueTypeEnum.DT, DataErrorFlag, False)
            ' Both segment checks run only for the four marching or limits methods, so a lumped
            ' method never checks these boxes.
            CheckParameterMagnitude(TXT_MachIncrement, "Mach Number Increment ", 0.0F, magnitudeValueTypeEnum.GT, 1.0F, magnitudeValueTypeEnum.GT, DataErrorFlag, False)

            '''Else if in Isothermal Mode then...
        ElseIf OPT_SolutionMethod_LumpedIsothermal.Checked = True Then

            '''And if an isothermal temperature is indeed supplied then...
            If String.IsNullOrEmpty(TXT_IsothermalTemperature.Text) = False Then

                '''''Capture the isothermal temperature for possible conversion error
                Dim ISOTemperatureTemp As Single
                ' The isothermal temperature is converted from the units chosen in its combo box
                ' before the sign test. A blank box skips this check entirely.
                ISOTemperatureTemp = UNITS.ConvertTemperature(CommonNumbers.CSingle(TXT_IsothermalTemperature.Text, False, False), CMB_IsothermalTemperatureUnits.Text, "")

                '''''If an error occured indicate lnsufficient data
                If ISOTemperatureTemp < 0.0! Then
                    ' A negative converted temperature is rejected here, inline and not through a
                    ' helper, so this block sets both CloseFormFlag and DataErrorFlag itself.
                    Dim MessageCaption As String
                    MessageCaption = "Isothermal temperature is less than absolute zero."
                    ShowMessage(MessageCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    CloseFormFlag = False
                    DataErrorFlag = True
                End If

            End If

        End If

        'General Data

        'Check Auto Detect Parameters
        CheckParameterMagnitude(TXT_AutoDetect, "Iteration AutoDetect", 10.0F, magnitudeValueTypeEnum.GT, 0.0F, magnitudeValueTypeEnum.DT, DataErrorFlag, False)

        'Check maximumPermissible Temperature Limits
        CheckSpecWinTemperature(TXT_MaximumTemperatureLimit, CMB_TemperatureLimitUnits, DataErrorFlag)

        'Check minimumPermissible Temperature Limits
        CheckSpecWinTemperature(TXT_MinimumTemperatureLimit, CMB_TemperatureLimitUnits, DataErrorFlag)

        'Check Min and Max Temp Limits relative to each other
        If String.IsNullOrEmpty(TXT_MaximumTemperatureLimit.Text) = False And String.IsNullOrEmpty(TXT_MinimumTemperatureLimit.Text) = False Then
            ' Both limits use the single CMB_TemperatureLimitUnits box, so the raw numbers can be
            ' compared without conversion. The test uses <=, so equal limits are also rejected,
            ' for example max 300 with min 300.
            If CommonNumbers.CSingle(TXT_MaximumTemperatureLimit.Text, False, False) <= CommonNumbers.CSingle(TXT_MinimumTemperatureLimit.Text, False, False) Then
                Dim MessageCaption As String
                MessageCaption = "Minimum temperature limit cannot be greater than the maximum limit."
                ShowMessage(MessageCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                ' Like the isothermal check, this inline failure keeps the form open and makes
                ' DataOnCloseOK return False.
                CloseFormFlag = False
                DataErrorFlag = True
            End If
        End If

        'Check max pressures
        CheckSpecWinPressure(TXT_MaximumPressureLimit, CMB_PressureLimitUnits, "Max Pressure Limit", DataErrorFlag, True)

        'Check min pressures
        CheckSpecWinPressure(TXT_MinimumPressureLimit, CMB_PressureLimitUnits, "Min Pressure Limit", DataErrorFlag, True)

        'Check Max iterations 
        CheckParameterMagnitude(TXT_MaxIterations, "Number of Iterations", 0.0F, magnitudeValueTypeEnum.GT, 0.0F, magnitudeValueTypeEnum.DT, DataErrorFlag, False)

        'Check for Heat Exchanger Thermal Sections
        CheckParameterMagnitude(TXT_NumHEXThermSections, "Number of Heat Exchanger Thermal Sections", 0.0F, magnitudeValueTypeEnum.GT, 0.0F, magnitudeValueTypeEnum.DT, DataErrorFlag, False)

        'Define DataOKOnClose flag
        Return Not DataErrorFlag
    End Function

    ''' <summary>
    ''' Runs only the blocks that match DataBlockToTransfer, and All runs every block.
    ''' CompleteDefinition starts as True and the transfers can only clear it, so the stored flag
    ''' describes only the blocks handled in this call.
    ''' </summary>
    Friend Sub TransferSolutionData(Optional ByVal DataBlockToTransfer As SolutionControlDataBlock = SolutionControlDataBlock.All)

        'Assume solution data is fully defined
        Dim CompleteDefinition As Boolean = True

        'Check for tolerances
        If DataBlockToTransfer = SolutionControlDataBlock.All Or DataBlockToTransfer = SolutionControlDataBlock.Tolerance Then _
                                      TransferTolerance(CompleteDefinition)

        'Check Solution Method
        If DataBlockToTransfer = SolutionControlDataBlock.All Or DataBlockToTransfer = SolutionControlDataBlock.Method Then _
                                            TransferMethod(CompleteDefinition)

        'Check General Information
        If DataBlockToTransfer = SolutionControlDataBlock.All Or DataBlockToTransfer = SolutionControlDataBlock.General Then _
                                           TransferGeneral(CompleteDefinition)

        'Check Special Conditions
        If DataBlockToTransfer = SolutionControlDataBlock.All Or DataBlockToTransfer = SolutionControlDataBlock.Special Then TransferSpecial()

        'Save definition
        FORMMDI.SolutionFormDataComplete = CompleteDefinition

    End Sub

    ''' <summary>
    ''' Turns the checked method option into a code: 2 Mach march, 3 length march, 4 and 5 the two
    ''' limits modes, 6 lumped adiabatic, 7 lumped isothermal. If no option is checked,
    ''' SolutionMethod keeps its earlier value.
    ''' </summary>
    Private Sub TransferMethod(ByRef CompleteDefinition As Boolean)

        'Check Solution Data
        If OPT_SolutionMethod_LengthMarch.Checked Then
            SolutionData.SolutionMethod = 3
        ElseIf OPT_SolutionMethod_LengthMachLimits.Checked Then
            SolutionData.SolutionMethod = 5
        ElseIf OPT_SolutionMethod_MachMarch.Checked Then
            SolutionData.SolutionMethod = 2
        ElseIf OPT_SolutionMethod_MachLengthLimits.Checked Then
            SolutionData.SolutionMethod = 4
        ElseIf OPT_SolutionMethod_LumpedAdiabatic.Checked Then
            SolutionData.SolutionMethod = 6
        ElseIf OPT_SolutionMethod_LumpedIsothermal.Checked Then
            SolutionData.SolutionMethod = 7
        End If

        'Make sure the following are 'None' regardless of the solutionmethod
        SolutionData.LengthSegmentUnits = "None"
        ' Both unit strings are reset first, so units left over from a previously chosen method
        ' never remain. Only method 7 and the marching cases write them again.
        SolutionData.IsothermalTemperatureUnits = "None"

        Select Case SolutionData.SolutionMethod

            Case 6

                ' The lumped methods clear UseLumpedMethodToInitialize, and only the marching
                ' cases read it from the check box.
                SolutionData.UseLumpedMethodToInitialize = False

            Case 7

                'Check isothermal temperature
                If String.IsNullOrEmpty(TXT_IsothermalTemperature.Text) = False Then
                    ' The units and value are stored only when the temperature box has text. A
                    ' blank box leaves the earlier IsothermalTemperature in place and marks the
                    ' definition incomplete.
                    SolutionData.IsothermalTemperatureUnits = CMB_IsothermalTemperatureUnits.Text.Trim
                    SolutionData.IsothermalTemperature = CommonNumbers.CSingle(TXT_IsothermalTemperature.Text, False, False)
                    SolutionData.UsePipeIsothermalWhenAvailable = IsCheckBoxChecked(CHK_AllowIsothermalPipeOverride)
                Else
                    CompleteDefinition = False
                End If

                SolutionData.UseLumpedMethodToInitialize = False

            ' Codes 2 to 5 share this branch, and the two inner tests pick which increments apply.
            Case 2, 3, 4, 5 'Mach or Length March Cases

                'Check Length Segment Size for March or Limits Solutions
                If SolutionData.SolutionMethod = 3 OrElse 4 <= SolutionData.SolutionMethod Then
                    SolutionData.LengthSegments = CommonNumbers.CSingle(TXT_LengthSegments.Text, False, False)

                    ' A percentage increment is unitless, so the length units are stored only when
                    ' the other increment type is chosen.
                    If OPT_IncrementType_Percentage.Checked Then
                        SolutionData.LengthSegmentUnits = "None"
                    Else
                        SolutionData.LengthSegmentUnits = CMB_LengthUnits.Text.Trim
                    End If

                    ' A zero segment size, which includes a blank box if CSingle returns 0 for it,
                    ' marks the data as incomplete without raising an error.
                    If SolutionData.LengthSegments = 0.0F Then CompleteDefinition = False

                End If

                'Check Mach Number increment for all but the Length March (3) case
                If SolutionData.SolutionMethod = 2 OrElse 4 <= SolutionData.SolutionMethod Then
                    SolutionData.MachSize = CommonNumbers.CSingle(TXT_MachIncrement.Text, False, False)
                    If SolutionData.MachSize = 0.0F Then CompleteDefinition = False
                End If

                'Check use lumped method to initialize
                SolutionData.UseLumpedMethodToInitialize = IsCheckBoxChecked(CHK_UseLumpedMethodFirst)

        End Select

    End Sub
    ''' <summary>
    ''' Copies the four tolerance groups, which are pressure, enthalpy, flow and concentration,
    ''' using one pattern. It reads the absolute and relative values, maps the option to a type (0
    ''' absolute, 1 relative, 2 either, 3 both), and stores units unless the type is relative only.
    ''' </summary>
    Private Sub TransferTolerance(ByRef CompleteDefinition As Boolean)

        'Read in tolerance and relaxation values
        SolutionData.AbsPressure = CommonNumbers.CSingle(TXT_Pressure_Tolerance_Absolute.Text, False, False)
        SolutionData.RelPressure = CommonNumbers.CSingle(TXT_Pressure_Tolerance_Relative.Text, False, False)

        'Set tolerance types
        If OPT_PressureToleranceType_Absolute.Checked Then
            ' These type codes decide both the units rule and which values must be nonzero in the
            ' checks that follow.
            SolutionData.PressureType = 0
        ElseIf OPT_PressureToleranceType_Relative.Checked Then
            SolutionData.PressureType = 1
        ElseIf OPT_PressureToleranceType_Either.Checked Then
            SolutionData.PressureType = 2
        ElseIf OPT_PressureToleranceType_Both.Checked Then
            SolutionData.PressureType = 3
        End If

        'Set tolerance units
        If SolutionData.PressureType <> 1 Then SolutionData.PressureUnits = CMB_Pressure_AbsToleranceUnits.Text Else SolutionData.PressureUnits = "None"

        'Check data
        If (SolutionData.PressureType <> 0) And SolutionData.RelPressure = 0.0F Then CompleteDefinition = False
        ' Type 0 needs only the absolute value, type 1 only the relative one, and types 2 and 3
        ' need both. For example, type 2 with relative 0.01 and absolute 0 is incomplete.
        If (SolutionData.PressureType <> 1) And SolutionData.AbsPressure = 0.0F Then CompleteDefinition = False

        'Need to record status of exhaustive pressure tolerance flag
        SolutionData.UseExhaustivePressureTolerance = CHK_UseExhaustivePressureTolerance.Checked

        'Save enthalpy tolerances
        SolutionData.AbsTemperatureEnthalpy = CommonNumbers.CSingle(TXT_Enthalpy_Tolerance_Absolute.Text, False, False)
        ' Enthalpy follows the same pattern, but its completeness is checked only when heat
        ' transfer is modeled.
        SolutionData.RelTemperatureEnthalpy = CommonNumbers.CSingle(TXT_Enthalpy_Tolerance_Relative.Text, False, False)

        'Set enthalpy tolerance type
        If OPT_EnthalpyToleranceType_Absolute.Checked Then
            SolutionData.TemperatureEnthalpyType = 0
        ElseIf OPT_EnthalpyToleranceType_Relative.Checked Then
            SolutionData.TemperatureEnthalpyType = 1
        ElseIf OPT_EnthalpyToleranceType_Either.Checked Then
            SolutionData.TemperatureEnthalpyType = 2
        ElseIf OPT_EnthalpyToleranceType_Both.Checked Then
            SolutionData.TemperatureEnthalpyType = 3
        End If

        'Set enthalpy units
        If SolutionData.TemperatureEnthalpyType <> 1 Then
            SolutionData.TemperatureEnthalpyUnits = CMB_Enthalpy_AbsToleranceUnits.Text
        Else
            SolutionData.TemperatureEnthalpyUnits = "None"
        End If

        'Check enthalpy data
        If OUTPUT.IsHeatTransferModeled Then
            ' If heat transfer is not modeled, zero enthalpy tolerances never mark the definition
            ' incomplete.
            If (SolutionData.TemperatureEnthalpyType <> 0) And SolutionData.RelTemperatureEnthalpy = 0.0F Then CompleteDefinition = False
            If (SolutionData.TemperatureEnthalpyType <> 1) And SolutionData.AbsTemperatureEnthalpy = 0.0F Then CompleteDefinition = False
        End If

        'Read in flowrate tolerances
        SolutionData.AbsFlow = CommonNumbers.CSingle(TXT_Flowrate_Tolerance_Absolute.Text, False, False)
        ' The flow tolerances use the same type codes and the same nonzero rules as pressure.
        SolutionData.RelFlow = CommonNumbers.CSingle(TXT_Flowrate_Tolerance_Relative.Text, False, False)

        'Set flow tolerance types
        If OPT_FlowToleranceType_Absolute.Checked Then
            SolutionData.FlowType = 0
        ElseIf OPT_FlowToleranceType_Relative.Checked Then
            SolutionData.FlowType = 1
        ElseIf OPT_FlowToleranceType_Either.Checked Then
            SolutionData.FlowType = 2
        ElseIf OPT_FlowToleranceType_Both.Checked Then
            SolutionData.FlowType = 3
        End If

        'Set flowrate units
        If SolutionData.FlowType <> 1 Then SolutionData.FlowUnits = CMB_Flowrate_AbsToleranceUnits.Text Else SolutionData.FlowUnits = "None"

        'Check data
        If (SolutionData.FlowType <> 0) And SolutionData.RelFlow = 0.0F Then CompleteDefinition = False
        ' Flow type 3 with absolute 0.5 and relative 0 fails the relative test, so
        ' CompleteDefinition becomes False.
        If (SolutionData.FlowType <> 1) And SolutionData.AbsFlow = 0.0F Then CompleteDefinition = False

        'Save concentration tolerances
        SolutionData.AbsConcentration = CommonNumbers.CSingle(TXT_Concentration_Tolerance_Absolute.Text, False, False)
        ' Concentration has no units box. Its absolute value is always stored as "Percent", and
        ' relative-only gets "None".
        SolutionData.RelConcentration = CommonNumbers.CSingle(TXT_Concentration_Tolerance_Relative.Text, False, False)

        'Set concentration tolerance types
        If OPT_ConcentrationToleranceType_Absolute.Checked Then
            SolutionData.ConcentrationType = 0
        ElseIf OPT_ConcentrationToleranceType_Relative.Checked Then
            SolutionData.ConcentrationType = 1
        ElseIf OPT_ConcentrationToleranceType_Either.Checked Then
            SolutionData.ConcentrationType = 2
        ElseIf OPT_ConcentrationToleranceType_Both.Checked Then
            SolutionData.ConcentrationType = 3
        End If

        'Set concentration units
        If SolutionData.ConcentrationType <> 1 Then
            SolutionData.ConcentrationUnits = "Percent"
        Else
            SolutionData.ConcentrationUnits = "None"
        End If

        'Check concentration data
        If (SolutionData.ConcentrationType <> 0) And SolutionData.RelConcentration = 0.0F Then CompleteDefinition = False
        ' Concentration completeness is checked whatever the model, unlike enthalpy.
        If (SolutionData.ConcentrationType <> 1) And SolutionData.AbsConcentration = 0.0F Then CompleteDefinition = False

    End Sub

#End Region

End Class
