' Holds solver control, output display, pipe sectioning and transient control settings as
' structures inside the COMPDATA module, and turns several of them into readable text.
' SolutionInfo builds multi-line report strings for four blocks chosen by an enum ID, with one
' private helper shared by the four tolerance lines. OutputStyle copies another instance field by
' field, rebuilding each 1-based display-order array to the size given by its paired count.
' SectioningProperties pairs an ID-to-label dictionary with a value lookup keyed by the same IDs,
' and finds the controlling pipe by scanning the module's pipe list for the shortest wave travel
' time. TransientControlStyle offers a one-entry label dictionary, and Option Compare Text makes
' string comparisons in this file case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module COMPDATA

    'KeepHistory changed from boolean to integer

    Partial Public Structure SolutionInfo

        ' Controlling
        Dim PressureType As Integer
        ''' <summary>
        ''' AbsPressure, PressureUnits and RelPressure belong to PressureType, and the three groups
        ''' below follow the same pattern. In each group the Type code picks which values apply, as
        ''' GetToleranceTypeString reads it: 0 absolute only, 1 relative only, 2 either, 3 both. The
        ''' Units string goes with the absolute value only.
        ''' </summary>
        Dim AbsPressure As Single 'tolerance
        Dim PressureUnits As String
        Dim RelPressure As Single
        Dim UseExhaustivePressureTolerance As Boolean
        Dim TemperatureEnthalpyType As Integer
        Dim AbsTemperatureEnthalpy As Single
        Dim TemperatureEnthalpyUnits As String
        Dim RelTemperatureEnthalpy As Single
        Dim FlowType As Integer
        Dim AbsFlow As Single
        Dim FlowUnits As String
        Dim RelFlow As Single
        Dim ConcentrationType As Integer
        Dim AbsConcentration As Single
        Dim ConcentrationUnits As String
        Dim RelConcentration As Single

        ' Advanced Controls
        Dim SolutionMethod As Integer
        ''' <summary>
        ''' Reported only when SolutionMethod is 7, as the temperature of the lumped isothermal
        ''' method.
        ''' </summary>
        Dim IsothermalTemperature As Single
        Dim IsothermalTemperatureUnits As String
        ''' <summary>
        ''' Reported for every SolutionMethod other than 6 and 7.
        ''' </summary>
        Dim UseLumpedMethodToInitialize As Boolean

        ''' <summary>
        ''' RelaxationType 0 is reported as automatic. Any other value makes the report list the
        ''' three fixed factors below.
        ''' </summary>
        Dim RelaxationType As Integer
        Dim FlowRelaxation As Single
        Dim PressureRelaxation As Single
        Dim ResistanceRelaxation As Single

        ''' <summary>
        ''' A limit of -1 or lower prints as N/A, so -1 serves as the not-set value. Any real limit
        ''' at or below -1 in the chosen units also prints as N/A.
        ''' </summary>
        Dim MaxTemperatureLimit As Single
        Dim MinTemperatureLimit As Single
        Dim MaxMinTemperatureLimitUnits As String
        Dim MaxPressureLimit As Single
        Dim MinPressureLimit As Single
        Dim MaxMinPressureLimitUnits As String
        ''' <summary>
        ''' True means the global balance is applied. The special-controls block prints the inverse
        ''' under a Disable label.
        ''' </summary>
        Dim FlowBalance As Boolean
        Dim EnergyBalance As Boolean

        Dim MaxIterations As Integer
        Dim Max_Local_Iterations As Long
        Dim MaxLocalIterationRetries As Integer
        Dim ToleranceOnLocalIteration As Single

        ''' <summary>
        ''' Reported as Yes only when exactly 1. Any other integer reads as No.
        ''' </summary>
        Dim KeepHistory As Integer
        Dim MatrixMethod As Integer
        Dim MaxIterBetweenFlowChangeLowering As Integer
        ''' <summary>
        ''' Reported as Yes only when -1, which is the integer value of True in Visual Basic.
        ''' Storing 1 here would print No.
        ''' </summary>
        Dim UseAutoRelaxWhenFixed As Integer
        Dim NumHEXThermSections As Integer

        Dim CheckRelaxResistance As Boolean
        Dim ResistanceTol As Single

        Dim DisableEnthalpyMatchLogic As Boolean
        Dim UseImprovedStagStaticMethod As Boolean

        Dim PressureMinAllowed As Single

        ''' <summary>
        ''' IDs that callers pass to pick one of the four report blocks built by
        ''' GetSolutionControlParameterValue.
        ''' </summary>
        Enum SolutionControlParameterID
            SysPropIDSolutionMethod = 1
            SysPropIDTolerance = 2
            SysPropIDGeneral = 3
            SysPropIDSpecialControls = 4
        End Enum

        ''' <summary>
        ''' Builds the text for one report block from the current field values and returns it as a
        ''' String inside an Object. An ID outside the enum matches no case, so the function returns
        ''' Nothing. Lines within a block are joined with vbNewLine. Numbers become text through
        ''' implicit string conversion, so their format follows the current culture.
        ''' </summary>
        Friend Function GetSolutionControlParameterValue(ByVal SysPropID As SolutionControlParameterID) As Object
            Dim strSolutionMethod As String
            Dim strTolerance As String
            Dim strGeneral As String
            Dim strSpecialControls As String
            Select Case SysPropID
                Case SolutionControlParameterID.SysPropIDSolutionMethod
                    strSolutionMethod = "Method = "
                    ' Method codes 2 through 7 map to names. Any other code leaves the line as
                    ' just the Method = prefix.
                    Select Case SolutionMethod
                        Case 2 : strSolutionMethod += "Mach Number March"
                        Case 3 : strSolutionMethod += "Length March"
                        Case 4 : strSolutionMethod += "Mach Number March With Mach Number Limits"
                        Case 5 : strSolutionMethod += "Length March With Mach Number Limits"
                        Case 6 : strSolutionMethod += "Lumped Adiabatic"
                        ' Example: IsothermalTemperature 70 with units deg. F yields Lumped
                        ' Isothermal - Temp = 70 deg. F.
                        Case 7 : strSolutionMethod += CStr("Lumped Isothermal - Temp = " & IsothermalTemperature & " " & IsothermalTemperatureUnits)
                    End Select

                    ' Methods 6 and 7 are the lumped methods themselves. The lumped-initialization
                    ' line is therefore appended only for other codes, unmapped ones included.
                    If (SolutionMethod <> 6) And (SolutionMethod <> 7) Then strSolutionMethod += CStr(vbNewLine & "Use Lumped Adiabatic Method to Optain Initial Marching Point = " & If(UseLumpedMethodToInitialize, "Yes", "No"))
                    Return strSolutionMethod
                Case SolutionControlParameterID.SysPropIDTolerance
                    strTolerance = ""
                    strTolerance += "Pressure Tolerance = "
                    ' Each tolerance line is a label plus the helper's text. Example: type 0 with
                    ' 5 and psia gives Pressure Tolerance = Absolute (Abs. = 5 psia, Rel. = N/A).
                    strTolerance += GetToleranceTypeString(PressureType, AbsPressure, PressureUnits, RelPressure)
                    ' The exhaustive flag exists only for pressure, so it is added to that line
                    ' alone.
                    strTolerance += " - Exhaustive Tolerance = " & If(UseExhaustivePressureTolerance, "Yes", "No")
                    strTolerance += vbNewLine
                    strTolerance += "Flow Rate Tolerance = "
                    strTolerance += GetToleranceTypeString(FlowType, AbsFlow, FlowUnits, RelFlow)
                    strTolerance += vbNewLine
                    strTolerance += "Enthalpy Tolerance = "
                    strTolerance += GetToleranceTypeString(TemperatureEnthalpyType, AbsTemperatureEnthalpy, TemperatureEnthalpyUnits, RelTemperatureEnthalpy)
                    strTolerance += vbNewLine
                    strTolerance += "Concentration Tolerance = "
                    ' No vbNewLine follows the last line, so the block does not end with an empty
                    ' line.
                    strTolerance += GetToleranceTypeString(ConcentrationType, AbsConcentration, ConcentrationUnits, RelConcentration)
                    Return strTolerance
                Case SolutionControlParameterID.SysPropIDGeneral
                    strGeneral = ""
                    strGeneral += "Relaxation = "
                    If RelaxationType = 0 Then
                        strGeneral += "Automatic"
                    Else
                        ' The opening parenthesis here is closed inside the Yes/No text on the
                        ' Auto. Relaxation Reduction item.
                        strGeneral += "Fixed - (Flow Rate = " & FlowRelaxation
                        strGeneral += ", Pressure = " & PressureRelaxation
                        strGeneral += ", Resistance = " & ResistanceRelaxation
                        strGeneral += ", Auto. Relaxation Reduction = " & If(UseAutoRelaxWhenFixed = -1, "Yes)", "No)")
                    End If

                    strGeneral += vbNewLine & "Temperature Limits - "
                    ' Example: Max 300, Min -1 and units deg. F give Temperature Limits - Max =
                    ' 300, Min = N/A (deg. F).
                    If MaxTemperatureLimit > -1 Then
                        strGeneral += "Max = " & MaxTemperatureLimit & ", "
                    Else
                        strGeneral += "Max = N/A, "
                    End If

                    If MinTemperatureLimit > -1 Then
                        strGeneral += "Min = " & MinTemperatureLimit
                    Else
                        strGeneral += "Min = N/A"
                    End If

                    ' The units suffix is added whenever UnitsExist accepts the string, even when
                    ' both limits print as N/A.
                    If UnitsExist(MaxMinTemperatureLimitUnits) Then
                        strGeneral += " (" & MaxMinTemperatureLimitUnits & ")"
                    End If

                    strGeneral += vbNewLine & "Pressure Limits - "
                    If MaxPressureLimit > -1 Then
                        strGeneral += "Max = " & MaxPressureLimit & ", "
                    Else
                        strGeneral += "Max = N/A, "
                    End If

                    If MinPressureLimit > -1 Then
                        strGeneral += "Min = " & MinPressureLimit
                    Else
                        strGeneral += "Min = N/A"
                    End If

                    If UnitsExist(MaxMinPressureLimitUnits) Then
                        strGeneral += " (" & MaxMinPressureLimitUnits & ")"
                    End If

                    ' GetMatrixMethodText turns the integer code into its display name.
                    strGeneral += vbNewLine & "Matrix Method = " & GetMatrixMethodText(MatrixMethod)
                    ' Span reports MaxIterBetweenFlowChangeLowering next to the iteration cap,
                    ' followed by the local iteration limit on the same line.
                    strGeneral += vbNewLine & "Iteration Limit - Max = " & MaxIterations & ", Span = " & MaxIterBetweenFlowChangeLowering
                    strGeneral += ", Local Iterations = " & Max_Local_Iterations
                    strGeneral += vbNewLine & "Track Iteration History = " & If(KeepHistory = 1, "Yes", "No")
                    strGeneral += vbNewLine & "Max Retries for Local Convergence = " & MaxLocalIterationRetries
                    strGeneral += vbNewLine & "Allowable Tolerance Violation = " & ToleranceOnLocalIteration
                    Return strGeneral
                Case SolutionControlParameterID.SysPropIDSpecialControls
                    strSpecialControls = ""
                    ' These values print as bare numbers or Yes/No, with no units attached.
                    strSpecialControls += "Heat Exchanger Thermal Sections = " & NumHEXThermSections
                    strSpecialControls += vbNewLine & "Check Relaxation = " & If(CheckRelaxResistance, "Yes", "No")
                    strSpecialControls += vbNewLine & "Relative Tolerance = " & ResistanceTol
                    ' The flag is inverted here: FlowBalance True prints Disable Global Mass
                    ' Balance = No, and the energy line below works the same way.
                    strSpecialControls += vbNewLine & "Disable Global Mass Balance = " & If(FlowBalance, "No", "Yes")
                    strSpecialControls += vbNewLine & "Disable Global Energy Balance = " & If(EnergyBalance, "No", "Yes")
                    strSpecialControls += vbNewLine & "Disable Enthalpy Match Logic = " & If(DisableEnthalpyMatchLogic, "Yes", "No")
                    strSpecialControls += vbNewLine & "Use Improved Stag./Static Method = " & If(UseImprovedStagStaticMethod, "Yes", "No")
                    strSpecialControls += vbNewLine & "Min. Pressure Allowed = " & PressureMinAllowed
                    Return strSpecialControls
            End Select
        End Function
        ''' <summary>
        ''' Shared by the four tolerance lines. The label comes from the type code. The absolute
        ''' part is shown unless the type is 1, and the relative part unless the type is 0. Types 2
        ''' and 3 show both. A code outside 0 to 3 gets no label but still shows both values.
        ''' Example: type 1 with Rel 0.001 gives Relative (Abs. = N/A, Rel. = 0.001).
        ''' </summary>
        Private Function GetToleranceTypeString(ByVal ToleranceType As Integer, ByVal AbsValue As Single, ByVal AbsUnits As String, ByVal RelValue As Single) As String
            Dim TolString As String = ""
            Select Case ToleranceType
                Case 0 : TolString += "Absolute "
                Case 1 : TolString += "Relative "
                Case 2 : TolString += "Either Absolute or Relative "
                Case 3 : TolString += "Both Absolute and Relative "
            End Select
            If ToleranceType <> 1 Then
                TolString += "(Abs. = " & AbsValue & " " & AbsUnits
            Else
                TolString += "(Abs. = N/A"
            End If
            If ToleranceType <> 0 Then
                TolString += ", Rel. = " & RelValue & ")"
            Else
                TolString += ", Rel. = N/A)"
            End If
            Return TolString
        End Function
    End Structure

    ''' <summary>
    ''' Report layout and display settings. Each display-order array is sized and filled from its
    ''' paired count.
    ''' </summary>
    Public Structure OutputStyle
        ''' <summary>
        ''' Each Num...ParamsUsed count pairs with the DisplayOrder array after it. CopyMeFrom
        ''' treats the array as 1-based, with entries 1 through the count and element 0 unused, so
        ''' the array must reach at least index count.
        ''' </summary>
        Dim NumPipeParamsUsed As Integer
        Dim DisplayOrderPipe() As OutputDisplayStruct

        Dim NumJctParamsUsed As Integer
        Dim DisplayOrderJct() As OutputDisplayStruct

        Dim NumPipeTransParamsUsed As Integer
        Dim DisplayOrderPipeTrans() As OutputDisplayStruct

        Dim NumJctTransParamsUsed As Integer
        Dim DisplayOrderJctTrans() As OutputDisplayStruct

        Dim NumPumpSumParamsUsed As Integer
        Dim DisplayOrderPumpSum() As OutputDisplayStruct

        Dim NumValveSumParamsUsed As Integer
        Dim DisplayOrderValveSum() As OutputDisplayStruct

        Dim NumHexSumParamsUsed As Integer
        Dim DisplayOrderHexSum() As OutputDisplayStruct

        Dim NumTankSumParamsUsed As Integer
        Dim DisplayOrderTankSum() As OutputDisplayStruct

        Dim NumPumpTransSumParamsUsed As Integer
        Dim DisplayOrderPumpTrans() As OutputDisplayStruct

        Dim NumValveTransSumParamsUsed As Integer
        Dim DisplayOrderValveTrans() As OutputDisplayStruct

        Dim NumHexTransSumParamsUsed As Integer
        Dim DisplayOrderHexTrans() As OutputDisplayStruct

        Dim NumTankTransSumParamsUsed As Integer
        Dim DisplayOrderTankTrans() As OutputDisplayStruct

        Dim NumPipeOptParamsUsed As Integer
        Dim DisplayOrderPipeOpt() As OutputDisplayStruct

        Dim NumCostReportParamsUsed As Integer
        Dim DisplayOrderCostReport() As OutputDisplayStruct
        Dim NumPipeHTParamsUsed As Integer
        Dim DisplayOrderPipeHT() As OutputDisplayStruct
        Dim NumPipeInternalParamsUsed As Integer
        Dim DisplayOrderPipeInternal() As OutputDisplayStruct
        Dim NumSlurryParamsUsed As Integer
        Dim DisplayOrderSlurry() As OutputDisplayStruct
        Dim NumSlurryTransParamsUsed As Integer
        Dim DisplayOrderSlurryTrans() As OutputDisplayStruct
        Dim NumForceSumParamsUsed As Integer
        Dim DisplayOrderForceSum() As OutputDisplayStruct

        Dim Digits As Integer
        Dim OutputToPrinter As Integer
        Dim OutputToFile As Integer
        Dim Title As String
        Dim OutputReference As String
        Dim AutoTransfer As Integer
        Dim XferValveState As Integer
        Dim SaveModel As Integer
        Dim DecAlign As Integer
        Dim Limit As Integer
        Dim Exponential As Integer
        Dim WrapHeaders As Integer
        Dim ShowOptOnly As Integer
        Dim HighlightOpt As Integer
        Dim DontShowZeroCost As Integer
        Dim GroupPipeCosts As Integer
        Dim ShowSubTotalsOnly As Integer
        Dim UnitStyle As Integer
        Dim SubtotalNumDecimal As Integer
        Dim ItemsNumDecimal As Integer
        Dim TimeFormat As String
        Dim TimeFormatIndex As Integer
        Dim BalanceDetail As Integer
        Dim DetailedOptControls As Integer
        Dim IsThereOutput As Integer
        Dim JustLoaded As Integer
        Dim ViewWhichForm As Integer
        Dim NeedToCheckChildOutput As Boolean
        Dim ShowControlValves As Integer
        Dim ShowReliefValves As Integer
        Dim ShowCheckValves As Integer
        Dim ShowRegularValves As Integer
        Dim ShowThreeWayValves As Integer
        Dim DesignAlertReverseColors As Boolean
        Dim DesignAlertBackColor As System.Drawing.Color
        Dim DesignAlertForeColor As System.Drawing.Color
        Dim MultiScenDisplay As Integer
        Dim HeaderColor As System.Drawing.Color
        Dim FixedColColor As System.Drawing.Color
        Dim ShowGridsBW As Boolean
        Dim ShowResultsDiagCol As Integer
        Dim NFPAGroupName As String

        ' Transients
        Dim MaxMinTransientType As Integer
        Dim MaxMesagesPerJct As Integer

        Dim ForceIncFriction As Boolean
        Dim ForceIncMomemtum As Boolean

        ''' <summary>
        ''' Has no body, so the call at the start of CopyMeFrom changes nothing. Any reset placed
        ''' here would run before every copy.
        ''' </summary>
        Friend Sub Initialize()

        End Sub

        ''' <summary>
        ''' Makes this instance match OtherOutputStyle. ByRef avoids copying the large structure on
        ''' the call, and the source is only read. Because OutputStyle is a structure, calling this
        ''' on a temporary copy, such as a value returned from a property, updates only that copy.
        ''' </summary>
        Friend Sub CopyMeFrom(ByRef OtherOutputStyle As OutputStyle)
            Me.Initialize()
            NumPipeParamsUsed = OtherOutputStyle.NumPipeParamsUsed
            ' ReDim without Preserve makes a fresh array of count+1 elements (indices 0 to count),
            ' so this instance does not share an array with the source, and element 0 keeps its
            ' default. With a count of 0 the loop does not run and a one-element array remains. If
            ' the source array is shorter than count+1, the loop throws IndexOutOfRangeException.
            ReDim Me.DisplayOrderPipe(OtherOutputStyle.NumPipeParamsUsed)
            For Index As Integer = 1 To OtherOutputStyle.NumPipeParamsUsed
                DisplayOrderPipe(Index) = OtherOutputStyle.DisplayOrderPipe(Index)
            Next Index

            NumJctParamsUsed = OtherOutputStyle.NumJctParamsUsed
            ReDim Me.DisplayOrderJct(OtherOutputStyle.NumJctParamsUsed)
            For Index As Integer = 1 To OtherOutputStyle.NumJctParamsUsed
                DisplayOrderJct(Index) = OtherOutputStyle.DisplayOrderJct(Index)
            Next Index

            NumPipeTransParamsUsed = OtherOutputStyle.NumPipeTransParamsUsed
            ReDim Me.DisplayOrderPipeTrans(OtherOutputStyle.NumPipeTransParamsUsed)
            For Index As Integer = 1 To OtherOutputStyle.NumPipeTransParamsUsed
                DisplayOrderPipeTrans(Index) = OtherOutputStyle.DisplayOrderPipeTrans(Index)
            Next Index

            NumJctTransParamsUsed = OtherOutputStyle.NumJctTransParamsUsed
            ReDim Me.DisplayOrderJctTrans(OtherOutputStyle.NumJctTransParamsUsed)
            For Index As Integer = 1 To OtherOutputStyle.NumJctTransParamsUsed
                DisplayOrderJctTrans(Index) = OtherOutputStyle.DisplayOrderJctTrans(Index)
            Next Index

            NumPumpSumParamsUsed = OtherOutputStyle.NumPumpSumParamsUsed
            ReDim Me.DisplayOrderPumpSum(OtherOutputStyle.NumPumpSumParamsUsed)
            For Index As Integer = 1 To OtherOutputStyle.NumPumpSumParamsUsed
                DisplayOrderPumpSum(Index) = OtherOutputStyle.DisplayOrderPumpSum(Index)
            Next Index

            NumValveSumParamsUsed = OtherOutputStyle.NumValveSumParamsUsed
            ReDim Me.DisplayOrderValveSum(OtherOutputStyle.NumValveSumParamsUsed)
            For Index As Integer = 1 To OtherOutputStyle.NumValveSumParamsUsed
                DisplayOrderValveSum(Index) = OtherOutputStyle.DisplayOrderValveSum(Index)
            Next Index

            NumHexSumParamsUsed = OtherOutputStyle.NumHexSumParamsUsed
            ReDim Me.DisplayOrderHexSum(OtherOutputStyle.NumHexSumParamsUsed)
            For Index As Integer = 1 To OtherOutputStyle.NumHexSumParamsUsed
                DisplayOrderHexSum(Index) = OtherOutputStyle.DisplayOrderHexSum(Index)
            Next Index

            NumTankSumParamsUsed = OtherOutputStyle.NumTankSumParamsUsed
            ReDim Me.DisplayOrderTankSum(OtherOutputStyle.NumTankSumParamsUsed)
            For Index As Integer = 1 To OtherOutputStyle.NumTankSumParamsUsed
                DisplayOrderTankSum(Index) = OtherOutputStyle.DisplayOrderTankSum(Index)
            Next Index

            NumPumpTransSumParamsUsed = OtherOutputStyle.NumPumpTransSumParamsUsed
            ReDim Me.DisplayOrderPumpTrans(OtherOutputStyle.NumPumpTransSumParamsUsed)
            For Index As Integer = 1 To OtherOutputStyle.NumPumpTransSumParamsUsed
                DisplayOrderPumpTrans(Index) = OtherOutputStyle.DisplayOrderPumpTrans(Index)
            Next Index

            NumValveTransSumParamsUsed = OtherOutputStyle.NumValveTransSumParamsUsed
            ReDim Me.DisplayOrderValveTrans(OtherOutputStyle.NumValveTransSumParamsUsed)
            For Index As Integer = 1 To OtherOutputStyle.NumValveTransSumParamsUsed
                DisplayOrderValveTrans(Index) = OtherOutputStyle.DisplayOrderValveTrans(Index)
            Next Index

            NumHexTransSumParamsUsed = OtherOutputStyle.NumHexTransSumParamsUsed
            ReDim Me.DisplayOrderHexTrans(OtherOutputStyle.NumHexTransSumParamsUsed)
            For Index As Integer = 1 To OtherOutputStyle.NumHexTransSumParamsUsed
                DisplayOrderHexTrans(Index) = OtherOutputStyle.DisplayOrderHexTrans(Index)
            Next Index

            NumTankTransSumParamsUsed = OtherOutputStyle.NumTankTransSumParamsUsed
            ReDim Me.DisplayOrderTankTrans(OtherOutputStyle.NumTankTransSumParamsUsed)
            For Index As Integer = 1 To OtherOutputStyle.NumTankTransSumParamsUsed
                DisplayOrderTankTrans(Index) = OtherOutputStyle.DisplayOrderTankTrans(Index)
            Next Index

            NumPipeOptParamsUsed = OtherOutputStyle.NumPipeOptParamsUsed
            ReDim Me.DisplayOrderPipeOpt(OtherOutputStyle.NumPipeOptParamsUsed)
            For Index As Integer = 1 To OtherOutputStyle.NumPipeOptParamsUsed
                DisplayOrderPipeOpt(Index) = OtherOutputStyle.DisplayOrderPipeOpt(Index)
            Next Index

            NumCostReportParamsUsed = OtherOutputStyle.NumCostReportParamsUsed
            ReDim Me.DisplayOrderCostReport(OtherOutputStyle.NumCostReportParamsUsed)
            For Index As Integer = 1 To OtherOutputStyle.NumCostReportParamsUsed
                DisplayOrderCostReport(Index) = OtherOutputStyle.DisplayOrderCostReport(Index)
            Next Index

            NumPipeHTParamsUsed = OtherOutputStyle.NumPipeHTParamsUsed
            ReDim Me.DisplayOrderPipeHT(OtherOutputStyle.NumPipeHTParamsUsed)
            For Index As Integer = 1 To OtherOutputStyle.NumPipeHTParamsUsed
                DisplayOrderPipeHT(Index) = OtherOutputStyle.DisplayOrderPipeHT(Index)
            Next Index

            NumPipeInternalParamsUsed = OtherOutputStyle.NumPipeInternalParamsUsed
            DisplayOrderPipeInternal = OtherOutputStyle.DisplayOrderPipeInternal
            NumPipeInternalParamsUsed = OtherOutputStyle.NumPipeInternalParamsUsed
            ' This ReDim replaces the array just taken from the source. The end result matches the
            ' other groups: a separate array filled from index 1.
            ReDim Me.DisplayOrderPipeInternal(OtherOutputStyle.NumPipeInternalParamsUsed)
            For Index As Integer = 1 To OtherOutputStyle.NumPipeInternalParamsUsed
                DisplayOrderPipeInternal(Index) = OtherOutputStyle.DisplayOrderPipeInternal(Index)
            Next Index

            NumSlurryParamsUsed = OtherOutputStyle.NumSlurryParamsUsed
            ReDim Me.DisplayOrderSlurry(OtherOutputStyle.NumSlurryParamsUsed)
            For Index As Integer = 1 To OtherOutputStyle.NumSlurryParamsUsed
                DisplayOrderSlurry(Index) = OtherOutputStyle.DisplayOrderSlurry(Index)
            Next Index

            NumSlurryTransParamsUsed = OtherOutputStyle.NumSlurryTransParamsUsed
            ReDim Me.DisplayOrderSlurryTrans(OtherOutputStyle.NumSlurryTransParamsUsed)
            For Index As Integer = 1 To OtherOutputStyle.NumSlurryTransParamsUsed
                DisplayOrderSlurryTrans(Index) = OtherOutputStyle.DisplayOrderSlurryTrans(Index)
            Next Index

            NumForceSumParamsUsed = OtherOutputStyle.NumForceSumParamsUsed
            ReDim Me.DisplayOrderForceSum(OtherOutputStyle.NumForceSumParamsUsed)
            For Index As Integer = 1 To OtherOutputStyle.NumForceSumParamsUsed
                DisplayOrderForceSum(Index) = OtherOutputStyle.DisplayOrderForceSum(Index)
            Next Index

            ' The remaining settings are integers, booleans, strings and colors, copied by plain
            ' assignment.
            Digits = OtherOutputStyle.Digits
            OutputToPrinter = OtherOutputStyle.OutputToPrinter
            OutputToFile = OtherOutputStyle.OutputToFile
            Title = OtherOutputStyle.Title
            OutputReference = OtherOutputStyle.OutputReference
            AutoTransfer = OtherOutputStyle.AutoTransfer
            XferValveState = OtherOutputStyle.XferValveState
            SaveModel = OtherOutputStyle.SaveModel
            DecAlign = OtherOutputStyle.DecAlign
            Limit = OtherOutputStyle.Limit
            Exponential = OtherOutputStyle.Exponential
            WrapHeaders = OtherOutputStyle.WrapHeaders
            ShowOptOnly = OtherOutputStyle.ShowOptOnly
            HighlightOpt = OtherOutputStyle.HighlightOpt
            DontShowZeroCost = OtherOutputStyle.DontShowZeroCost
            GroupPipeCosts = OtherOutputStyle.GroupPipeCosts
            ShowSubTotalsOnly = OtherOutputStyle.ShowSubTotalsOnly
            UnitStyle = OtherOutputStyle.UnitStyle
            SubtotalNumDecimal = OtherOutputStyle.SubtotalNumDecimal
            ItemsNumDecimal = OtherOutputStyle.ItemsNumDecimal
            TimeFormat = OtherOutputStyle.TimeFormat
            TimeFormatIndex = OtherOutputStyle.TimeFormatIndex
            BalanceDetail = OtherOutputStyle.BalanceDetail
            DetailedOptControls = OtherOutputStyle.DetailedOptControls
            IsThereOutput = OtherOutputStyle.IsThereOutput
            JustLoaded = OtherOutputStyle.JustLoaded
            ViewWhichForm = OtherOutputStyle.ViewWhichForm
            NeedToCheckChildOutput = OtherOutputStyle.NeedToCheckChildOutput
            ShowControlValves = OtherOutputStyle.ShowControlValves
            ShowReliefValves = OtherOutputStyle.ShowReliefValves
            ShowCheckValves = OtherOutputStyle.ShowCheckValves
            ShowRegularValves = OtherOutputStyle.ShowRegularValves
            ShowThreeWayValves = OtherOutputStyle.ShowThreeWayValves
            MultiScenDisplay = OtherOutputStyle.MultiScenDisplay
            DesignAlertReverseColors = OtherOutputStyle.DesignAlertReverseColors
            DesignAlertBackColor = OtherOutputStyle.DesignAlertBackColor
            DesignAlertForeColor = OtherOutputStyle.DesignAlertForeColor
            HeaderColor = OtherOutputStyle.HeaderColor
            FixedColColor = OtherOutputStyle.FixedColColor
            ShowGridsBW = OtherOutputStyle.ShowGridsBW
            ShowResultsDiagCol = OtherOutputStyle.ShowResultsDiagCol
            NFPAGroupName = OtherOutputStyle.NFPAGroupName
            ' Transient and force settings are copied last. Any field added to the structure must
            ' also be added to this list, or it keeps its old value after a copy.
            MaxMinTransientType = OtherOutputStyle.MaxMinTransientType
            MaxMesagesPerJct = OtherOutputStyle.MaxMesagesPerJct
            ForceIncFriction = OtherOutputStyle.ForceIncFriction
            ForceIncMomemtum = OtherOutputStyle.ForceIncMomemtum
        End Sub


    End Structure

    ''' <summary>
    ''' Sectioning settings for the model, plus labelled lookups that report the controlling pipe,
    ''' the ideal section count and the time step.
    ''' </summary>
    Public Structure SectioningProperties
        Dim MinSections As Integer
        Dim MaxSections As Integer
        Dim MaxPercentageErrorOption As Integer
        Dim MaxPercentageError As Single
        Dim PercentBandwidth As Single
        Dim PercentageIncrement As Single
        ''' <summary>
        ''' Returned as stored by the IdealNumSections lookup. Nothing in this structure computes
        ''' it.
        ''' </summary>
        Dim ControllingPipeIdealNumSections As Single
        Dim Sort As Integer
        ''' <summary>
        ''' Reported with a Seconds suffix, so the lookup treats this value as seconds.
        ''' </summary>
        Dim TimeStep As Single
        Dim Search As Integer
        Dim SolutionGridType As Integer
        Dim ShowDetailedSearchOpt As Integer
        Dim ShowIncludePipe As Integer
        Dim MaxTempEst As Single
        Dim MaxtempEst_Units As String

        ''' <summary>
        ''' Only the first member has an explicit value, so the IDs are 1, 2 and 3. They serve both
        ''' as dictionary keys and as lookup IDs for GetSectioningParameterValue.
        ''' </summary>
        Enum SectioningParameterID
            SectioningIDControllingPipe = 1
            SectioningIDIdealNumSections
            SectioningIDTimeStep
        End Enum

        ''' <summary>
        ''' Returns the label for each sectioning ID, keyed by the enum's integer value, so callers
        ''' can list the parameters and then fetch each value by the same key.
        ''' </summary>
        Friend Function GetSectioningParamDictionary() As Dictionary(Of Integer, String)
            Dim AvailableSectioningParam As New Dictionary(Of Integer, String)
            ' The error trap is armed only when EXE_Mode is set. Otherwise an exception from Add
            ' propagates unchanged.
            If EXE_Mode Then On Error GoTo ErrHandler
            With AvailableSectioningParam
                .Add(SectioningParameterID.SectioningIDControllingPipe, "Controlling Pipe")
                .Add(SectioningParameterID.SectioningIDIdealNumSections, "Ideal Number of Sections in Controlling Pipe")
                .Add(SectioningParameterID.SectioningIDTimeStep, "Time Step")
            End With
            ' Returning here keeps a successful run from falling into the handler below.
            Return AvailableSectioningParam
ErrHandler:
            ' Wraps Err.Description in a new exception prefixed with ERR_Identifier and a function
            ' tag. The original exception object is not attached.
            Throw New Exception(ERR_Identifier & " Function(GetTransientControlParamDictionary)" & vbNewLine & Err.Description)
        End Function

        ''' <summary>
        ''' Returns an Object whose type depends on the ID: an Integer pipe index or the String
        ''' Undefined, a Single, or a String. An ID outside the enum returns Nothing.
        ''' </summary>
        Friend Function GetSectioningParameterValue(ByVal SectioningID As SectioningParameterID) As Object
            Select Case SectioningID
                Case SectioningParameterID.SectioningIDControllingPipe
                    Dim SectioningTime As Single
                    ' Starts at 1.0E+30 so the first qualifying pipe with a finite travel time
                    ' becomes the candidate.
                    Dim CompareTime As Single = 1.0E+30
                    Dim ControllingPipeIndex As Integer = 0
                    Dim NetToGrossLength As Single
                    Dim Wavespeed As Single
                    ' Scans pipes 1 to MaxPipeIndex in the module's PipeObj list. Only pipes
                    ' marked for sectioning whose wavespeed units UnitsExist accepts are
                    ' considered.
                    For i As Integer = 1 To MaxPipeIndex
                        If PipeObj(i).IncludeInSectioning Then
                            If UnitsExist(PipeObj(i).WavespeedUnits) = True Then
                                NetToGrossLength = PipeObj(i).LengthTotalFeet
                                Wavespeed = PipeObj(i).Wavespeed * Convert_to_FPS(PipeObj(i).WavespeedUnits)
                                ' Travel time in seconds is length in feet over wavespeed in feet
                                ' per second. Example: 100 ft at 1000 ft/s gives 0.1 s and 50 ft
                                ' at 4000 ft/s gives 0.0125 s, so the second pipe controls. A zero
                                ' wavespeed gives Infinity or NaN in Single arithmetic, which
                                ' never passes the test below, so that pipe is skipped.
                                SectioningTime = NetToGrossLength / Wavespeed
                                ' Strict less-than keeps the lower index when two pipes tie.
                                If SectioningTime < CompareTime Then
                                    CompareTime = SectioningTime
                                    ControllingPipeIndex = i
                                End If
                            End If
                        End If
                    Next i
                    ' Zero means no pipe qualified, which also covers a MaxPipeIndex below 1.
                    If ControllingPipeIndex = 0 Then
                        Return "Undefined"
                    Else
                        Return ControllingPipeIndex
                    End If
                Case SectioningParameterID.SectioningIDIdealNumSections
                    Return ControllingPipeIdealNumSections
                Case SectioningParameterID.SectioningIDTimeStep
                    ' CStr formats the Single using the current culture.
                    Return CStr(TimeStep) & " Seconds"
            End Select
        End Function
    End Structure

    Partial Public Structure TransientControlStyle
        'Simulation Duration
        Dim StartTime As Single
        Dim StopTime As Single
        Dim TimeUnits As String
        Dim StartTimeSeconds As Single
        Dim StopTimeSeconds As Single
        Dim Frequency As Integer
        Dim TotalTimeSteps As Integer
        Dim TimeStep As Single
        Dim TimeStepUnits As String
        Dim TimeStepSeconds As Single
        Dim TimeFormat As String

        'Numerical Parameters
        Dim DifferenceMethod As Integer
        Dim RelativeTolerance As Single
        Dim AbsoluteTolerance As Single
        Dim AbsoluteToleranceUnits As String
        Dim MaxIterations As Integer
        Dim Relaxation As Single
        Dim AbsoluteToleranceFt As Single

        'More Modeling Options
        Dim CavitationModel As Integer
        Dim TransientFrictionModel As transientFrictionModelEnum

        'parallel computing
        Dim UseThreads As Integer
        Dim NumPipeCalcThreads As Integer
        Dim NumPipeTransientThreads As Integer

        'Transient Errors
        Dim StopOnArtificialTransient As Integer
        Dim ArtificialTransientCriteria As Single
        Dim ArtificialTransientMinFlowCriteria As Single
        Dim ArtificialTransientMinFlowCriteriaUnits As String

        'transient modeling option
        Dim PSI As Single


        'properties used by MOC model
        Dim VoidFraction As Single
        Dim VoidFractionReferencePressure As Single
        Dim VoidFractionReferencePressureUnits As String
        Dim VoidReferencePressurePSIA As Single

        ''' <summary>
        ''' Lists the transient control parameter groups by ID, with only ID 1, Simulation Duration,
        ''' present. Errors are trapped only in EXE_Mode and rethrown with ERR_Identifier, the same
        ''' way as the sectioning dictionary.
        ''' </summary>
        Friend Function GetTransientControlParamDictionary() As Dictionary(Of Integer, String)
            Dim AvailableTransientControlParam As New Dictionary(Of Integer, String)
            If EXE_Mode Then On Error GoTo ErrHandler
            AvailableTransientControlParam.Add(1, "Simulation Duration")
            ' Returning here keeps a successful run from falling into the handler below.
            Return AvailableTransientControlParam
ErrHandler:
            Throw New Exception(ERR_Identifier & " Function(GetTransientControlParamDictionary)" & vbNewLine & Err.Description)
        End Function

    End Structure

End Module 'COMPDATA
