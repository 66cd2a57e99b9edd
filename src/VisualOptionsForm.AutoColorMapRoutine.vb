' Turns the Visual Options form's choices into settings on the shared VisualOutput object, and
' builds the color map used for animated results.
' TransferSelectedParametersToVisualPreferencesObject walks the pipe and junction result grids. It
' copies each checked parameter, and its units, into 1-based arrays for each group keyed by
' InOutType, then stores each group's count. FindVRColorMapMaxMin sets the form fields Max, Min,
' MaxForDigits and MinForDigits, and DetermineDataValues later spreads Max and Min into evenly
' spaced thresholds that AutoColorMapRoutine pairs with hues from DetermineAutoColors. The grid
' handlers and duplicate checks guard manual edits, and Option Compare Text makes string tests
' such as RowData(i) = "0" ignore case.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class VisualOptionsForm
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------
    'Purpose: Transfers selected User Preferences parameters to
    '         graphical variables for output during animation
    '------------------------------------------------------------
    Private Sub TransferSelectedParametersToVisualPreferencesObject()
        ' InitialValue receives the stored DB_TSTEP setting from GetDBDefault; DefaultValue is
        ' filled by the same call but not read in this method.
        Dim InitialValue As Integer
        Dim DefaultValue As Integer
        Dim i As Integer
        Dim PipeParameterCounter As Integer
        Dim SlurryParameterCounter As Integer
        Dim PipeSizingParameterCounter As Integer
        Dim JctParameterCounter As Integer
        Dim PumpParameterCounter As Integer
        Dim ForceParameterCounter As Integer
        Dim ValveParameterCounter As Integer
        Dim HEXParameterCounter As Integer
        Dim ReservoirParameterCounter As Integer
        Dim PipeDRCounter As Integer
        Dim JctDRCounter As Integer
        Dim PumpDRCounter As Integer
        Dim ValveDRCounter As Integer
        Dim ThisParameterGroup As OutputParamGroupEnum
        Dim ThisTransParameterGroup As OutputParamGroupEnum
        Dim ThisRowOutputDisplayOrderIndex As Integer

        ' Every counter restarts at 0 on each call and is raised before its store, so the first
        ' selected parameter of a group lands at index 1. The final counter is both the last used
        ' index and the count written to VisualOutput; entries above the new count are not cleared
        ' here.
        PipeParameterCounter = 0
        SlurryParameterCounter = 0
        PipeSizingParameterCounter = 0
        ForceParameterCounter = 0
        PipeDRCounter = 0

        JctParameterCounter = 0
        PumpParameterCounter = 0
        ValveParameterCounter = 0
        HEXParameterCounter = 0
        ReservoirParameterCounter = 0
        JctDRCounter = 0
        PumpDRCounter = 0
        ValveDRCounter = 0

        ' In EXE_Mode a runtime error moves on to the next statement instead of stopping, so the
        ' remaining steps, including the count stores, still run after a failed statement.
        If (EXE_Mode = True) Then On Error Resume Next

        'Check DB_TSTEP setting...
        '-------------------------
        OUTPUT.GetDBDefault(OutputTimeControlEnum.DB_TSTEP, InitialValue, DefaultValue)

        ' DB_TSTEP is written only while CHK_DB is enabled: 1 means checked and 2 means unchecked.
        If (CHK_DB.Enabled) Then
            If (CHK_DB.CheckState = CheckState.Checked) Then
                ' A checked box while the stored setting is 2, or while ResetDBFlag is -1, makes
                ' the Recall Options handler run before 1 is stored.
                If (InitialValue = 2 Or ResetDBFlag = -1) Then 'button should not be checked but is so reset it
                    BTN_RecallOptions_Click(BTN_RecallOptions, New System.EventArgs())
                End If
                ' CHK_DB.Tag supplies the DatabaseObj index whose DB_TSTEP field is set.
                DatabaseObj(CInteger(CHK_DB.Tag)).DBField(OutputTimeControlEnum.DB_TSTEP) = 1  'check box checked
            Else
                DatabaseObj(CInteger(CHK_DB.Tag)).DBField(OutputTimeControlEnum.DB_TSTEP) = 2  'check box unchecked
            End If
        End If

        ' The design-requirement arrays are resized only when ANSEnabled, and before the loops
        ' below fill PipeDesignRequirements and the junction, pump and valve equivalents.
        If (ANSEnabled) Then
            VisualOutput.ResizeDRArrays()
        End If

        ' The filter is stored before the loops because both loops test VRParamFilter(InOutType)
        ' to choose where each ParamID comes from. If neither option is checked, the previous
        ' filter stays.
        If (OPT_FilterParams_OutputControl.Checked = True) Then
            VisualOutput.VRParamFilter(InOutType) = CommonParamFilterEnum.ParamFilterOutputControl
        ElseIf (OPT_FilterParams_AllAvailable.Checked = True) Then
            VisualOutput.VRParamFilter(InOutType) = CommonParamFilterEnum.ParamFilterAllAvailable
        End If

        ' Row data of "0" marks a row with no parameter, so it is skipped even if checked. Only
        ' rows whose column 0 check is TSChecked are copied.
        For i = 0 To GRD_PipeResults.Rows - 1 Step 1
            If GRD_PipeResults.RowData(i) = "0" Then
                Continue For
            End If
            If (GRD_PipeResults.GetCellCheck(i, 0) = CheckEnum.TSChecked) Then
                ' With the output control filter in an output mode (the grid then lists the rows by
                ' display order, LoadParamGridGroupFromOutputDataObject), the row's display order index
                ' selects the ParamID and display units from OutputData. Otherwise the ParamID
                ' comes from the row data and the units are stored as "None".
                If (InOutType <> VRModeEnum.ModeInput And VisualOutput.VRParamFilter(InOutType) = CommonParamFilterEnum.ParamFilterOutputControl) Then
                    'Check to see if from Control List
                    ThisTransParameterGroup = GetParamGroupEnumFromRowData(GRD_PipeResults, i)
                    ' The index selects an entry in the DisplayOrder array of the row's group; for
                    ' example, a pipe row with index 3 takes its ParamID and OutputDisplayUnits
                    ' from OutputData.DisplayOrderPipe(3).
                    ThisRowOutputDisplayOrderIndex = GetOutputDataDisplayOrderIndexFromRowData(GRD_PipeResults, i)
                    Select Case ThisTransParameterGroup
                        Case OutputParamGroupEnum.paramGroupPipe
                            'Process Pipe parameters only
                            PipeParameterCounter = PipeParameterCounter + 1
                            VisualOutput.PipeParameters(InOutType, PipeParameterCounter) = OutputData.DisplayOrderPipe(ThisRowOutputDisplayOrderIndex).ParamID
                            VisualOutput.PipeUnits(InOutType, PipeParameterCounter) = OutputData.DisplayOrderPipe(ThisRowOutputDisplayOrderIndex).OutputDisplayUnits

                        Case OutputParamGroupEnum.paramGroupSlurry
                            'Process Slurry parameters only
                            SlurryParameterCounter = SlurryParameterCounter + 1
                            VisualOutput.PipeSlurryParameters(InOutType, SlurryParameterCounter) = OutputData.DisplayOrderSlurry(ThisRowOutputDisplayOrderIndex).ParamID
                            VisualOutput.PipeSlurryUnits(InOutType, SlurryParameterCounter) = OutputData.DisplayOrderSlurry(ThisRowOutputDisplayOrderIndex).OutputDisplayUnits

                        Case OutputParamGroupEnum.paramGroupPipeSizing
                            'Process Pipe Sizing parameters only
                            PipeSizingParameterCounter = PipeSizingParameterCounter + 1
                            VisualOutput.PipeSizingParameters(InOutType, PipeSizingParameterCounter) = OutputData.DisplayOrderPipeOpt(ThisRowOutputDisplayOrderIndex).ParamID
                            VisualOutput.PipeSizingUnits(InOutType, PipeSizingParameterCounter) = OutputData.DisplayOrderPipeOpt(ThisRowOutputDisplayOrderIndex).OutputDisplayUnits

                        Case OutputParamGroupEnum.paramGroupPipeDR
                            'Process Pipe Design Requirement parameters only
                            PipeDRCounter = PipeDRCounter + 1
                            ' Design-requirement rows store the display order index itself rather
                            ' than a ParamID, and no units are kept for them.
                            VisualOutput.PipeDesignRequirements(InOutType, PipeDRCounter) = ThisRowOutputDisplayOrderIndex

                        Case OutputParamGroupEnum.paramGroupForces
                            'Process Pipe force parameters only
                            ForceParameterCounter = ForceParameterCounter + 1
                            VisualOutput.ForceParameters(InOutType, ForceParameterCounter) = OutputData.DisplayOrderForceSum(ThisRowOutputDisplayOrderIndex).ParamID
                            VisualOutput.ForceUnits(InOutType, ForceParameterCounter) = OutputData.DisplayOrderForceSum(ThisRowOutputDisplayOrderIndex).OutputDisplayUnits
                    End Select
                Else
                    ' Outside output-control mode each transient group shares the array and
                    ' counter of its steady group; for example, pipe and pipe-transient rows both
                    ' go to PipeParameters.
                    ThisParameterGroup = GetParamGroupEnumFromRowData(GRD_PipeResults, i)
                    Select Case ThisParameterGroup
                        Case OutputParamGroupEnum.paramGroupPipe, OutputParamGroupEnum.paramGroupPipeTransient
                            'Process Pipe parameters only
                            PipeParameterCounter = PipeParameterCounter + 1
                            VisualOutput.PipeParameters(InOutType, PipeParameterCounter) = GetParamIDFromRowData(GRD_PipeResults, i)
                            VisualOutput.PipeUnits(InOutType, PipeParameterCounter) = "None"

                        Case OutputParamGroupEnum.paramGroupSlurry, OutputParamGroupEnum.paramGroupSlurryTransient
                            'Process Slurry parameters only
                            If (SSLEnabled) Then
                                SlurryParameterCounter = SlurryParameterCounter + 1
                                VisualOutput.PipeSlurryParameters(InOutType, SlurryParameterCounter) = GetParamIDFromRowData(GRD_PipeResults, i)
                                VisualOutput.PipeSlurryUnits(InOutType, SlurryParameterCounter) = "None"
                            End If

                        Case OutputParamGroupEnum.paramGroupPipeSizing
                            'Process Pipe Sizing parameters only
                            If (ANSEnabled) Then
                                PipeSizingParameterCounter = PipeSizingParameterCounter + 1
                                VisualOutput.PipeSizingParameters(InOutType, PipeSizingParameterCounter) = GetParamIDFromRowData(GRD_PipeResults, i)
                                VisualOutput.PipeSizingUnits(InOutType, PipeSizingParameterCounter) = "None"
                            End If

                        Case OutputParamGroupEnum.paramGroupPipeDR
                            'Process Pipe Design Requirement parameters only
                            If (ANSEnabled) Then
                                ' The display order index is read here only for design-requirement
                                ' rows; this branch takes ParamIDs from the row data for every
                                ' other group.
                                ThisRowOutputDisplayOrderIndex = GetOutputDataDisplayOrderIndexFromRowData(GRD_PipeResults, i)
                                PipeDRCounter = PipeDRCounter + 1
                                VisualOutput.PipeDesignRequirements(InOutType, PipeDRCounter) = ThisRowOutputDisplayOrderIndex
                            End If

                        Case OutputParamGroupEnum.paramGroupForces
                            'Process Pipe force parameters only
                            ForceParameterCounter = ForceParameterCounter + 1
                            VisualOutput.ForceParameters(InOutType, ForceParameterCounter) = GetParamIDFromRowData(GRD_PipeResults, i)
                            VisualOutput.ForceUnits(InOutType, ForceParameterCounter) = "None"
                    End Select
                End If
            End If
        Next i

        'Set the number of paramters selected by the user in the Visual Options form...
        '------------------------------------------------------------------------------
        VisualOutput.NumPipeParams(InOutType) = PipeParameterCounter
        VisualOutput.NumPipeSlurryParams(InOutType) = SlurryParameterCounter
        VisualOutput.NumPipeSizingParams(InOutType) = PipeSizingParameterCounter
        VisualOutput.NumPipeDesignRequirements(InOutType) = PipeDRCounter
        VisualOutput.NumForceParams(InOutType) = ForceParameterCounter

        ' The junction grid follows the same rules as the pipe grid: "0" rows are skipped, only
        ' checked rows are copied, and the source depends on mode and filter.
        For i = 0 To GRD_JctResults.Rows - 1 Step 1
            If GRD_JctResults.RowData(i) = "0" Then
                Continue For
            End If
            If (GRD_JctResults.GetCellCheck(i, 0) = CheckEnum.TSChecked) Then
                If (InOutType <> VRModeEnum.ModeInput And VisualOutput.VRParamFilter(InOutType) = CommonParamFilterEnum.ParamFilterOutputControl) Then
                    'Check to see if from Output Control List
                    ThisTransParameterGroup = GetParamGroupEnumFromRowData(GRD_JctResults, i)
                    ThisRowOutputDisplayOrderIndex = GetOutputDataDisplayOrderIndexFromRowData(GRD_JctResults, i)
                    Select Case ThisTransParameterGroup
                        Case OutputParamGroupEnum.paramGroupJct
                            'Process Junction parameters only
                            JctParameterCounter = JctParameterCounter + 1
                            VisualOutput.JctParameters(InOutType, JctParameterCounter) = OutputData.DisplayOrderJct(ThisRowOutputDisplayOrderIndex).ParamID
                            VisualOutput.JctUnits(InOutType, JctParameterCounter) = OutputData.DisplayOrderJct(ThisRowOutputDisplayOrderIndex).OutputDisplayUnits

                        Case OutputParamGroupEnum.paramGroupPmpSmry
                            'Process Pump parameters only
                            PumpParameterCounter = PumpParameterCounter + 1
                            VisualOutput.PumpParameters(InOutType, PumpParameterCounter) = OutputData.DisplayOrderPumpSum(ThisRowOutputDisplayOrderIndex).ParamID
                            VisualOutput.PumpUnits(InOutType, PumpParameterCounter) = OutputData.DisplayOrderPumpSum(ThisRowOutputDisplayOrderIndex).OutputDisplayUnits

                        Case OutputParamGroupEnum.paramGroupValveSmry
                            'Process Valve parameters only
                            ValveParameterCounter = ValveParameterCounter + 1
                            VisualOutput.ValveParameters(InOutType, ValveParameterCounter) = OutputData.DisplayOrderValveSum(ThisRowOutputDisplayOrderIndex).ParamID
                            VisualOutput.ValveUnits(InOutType, ValveParameterCounter) = OutputData.DisplayOrderValveSum(ThisRowOutputDisplayOrderIndex).OutputDisplayUnits

                        Case OutputParamGroupEnum.paramGroupHexSmry
                            'Process HEX parameters only
                            HEXParameterCounter = HEXParameterCounter + 1
                            VisualOutput.HEXParameters(InOutType, HEXParameterCounter) = OutputData.DisplayOrderHexSum(ThisRowOutputDisplayOrderIndex).ParamID
                            VisualOutput.HEXUnits(InOutType, HEXParameterCounter) = OutputData.DisplayOrderHexSum(ThisRowOutputDisplayOrderIndex).OutputDisplayUnits

                        Case OutputParamGroupEnum.paramGroupTankSmry
                            'Process Reservoir parameters only
                            ReservoirParameterCounter = ReservoirParameterCounter + 1
                            VisualOutput.ReservoirParameters(InOutType, ReservoirParameterCounter) = OutputData.DisplayOrderTankSum(ThisRowOutputDisplayOrderIndex).ParamID
                            VisualOutput.ReservoirUnits(InOutType, ReservoirParameterCounter) = OutputData.DisplayOrderTankSum(ThisRowOutputDisplayOrderIndex).OutputDisplayUnits

                        Case OutputParamGroupEnum.paramGroupJctDR
                            'Process Jct Design Requirement parameters only
                            JctDRCounter = JctDRCounter + 1
                            ' As with pipes, junction, pump and valve design requirements store
                            ' the row's display order index, not a ParamID.
                            VisualOutput.JctDesignRequirements(InOutType, JctDRCounter) = ThisRowOutputDisplayOrderIndex

                        Case OutputParamGroupEnum.paramGroupPmpDR
                            'Process Pump Design Requirement parameters only
                            PumpDRCounter = PumpDRCounter + 1
                            VisualOutput.PumpDesignRequirements(InOutType, PumpDRCounter) = ThisRowOutputDisplayOrderIndex

                        Case OutputParamGroupEnum.paramGroupVlvDR
                            'Process Valve Design Requirement parameters only
                            ValveDRCounter = ValveDRCounter + 1
                            VisualOutput.ValveDesignRequirements(InOutType, ValveDRCounter) = ThisRowOutputDisplayOrderIndex
                    End Select
                Else
                    ' This branch has no design-requirement cases, so the junction, pump and valve
                    ' design-requirement counts stay 0 unless the output-control branch handled
                    ' the rows.
                    ThisParameterGroup = GetParamGroupEnumFromRowData(GRD_JctResults, i)
                    Select Case ThisParameterGroup
                        Case OutputParamGroupEnum.paramGroupJct, OutputParamGroupEnum.paramGroupJctTransient
                            'Process Junction parameters only
                            JctParameterCounter = JctParameterCounter + 1
                            VisualOutput.JctParameters(InOutType, JctParameterCounter) = GetParamIDFromRowData(GRD_JctResults, i)
                            VisualOutput.JctUnits(InOutType, JctParameterCounter) = "None"

                        Case OutputParamGroupEnum.paramGroupPmpSmry, OutputParamGroupEnum.paramGroupPmpTransient
                            'Process Pump parameters only
                            PumpParameterCounter = PumpParameterCounter + 1
                            VisualOutput.PumpParameters(InOutType, PumpParameterCounter) = GetParamIDFromRowData(GRD_JctResults, i)
                            VisualOutput.PumpUnits(InOutType, PumpParameterCounter) = "None"

                        Case OutputParamGroupEnum.paramGroupValveSmry, OutputParamGroupEnum.paramGroupValveTransient
                            'Process Valve parameters only
                            ValveParameterCounter = ValveParameterCounter + 1
                            VisualOutput.ValveParameters(InOutType, ValveParameterCounter) = GetParamIDFromRowData(GRD_JctResults, i)
                            VisualOutput.ValveUnits(InOutType, ValveParameterCounter) = "None"

                        Case OutputParamGroupEnum.paramGroupHexSmry, OutputParamGroupEnum.paramGroupHexTransient
                            'Process HEX parameters only
                            HEXParameterCounter = HEXParameterCounter + 1
                            VisualOutput.HEXParameters(InOutType, HEXParameterCounter) = GetParamIDFromRowData(GRD_JctResults, i)
                            VisualOutput.HEXUnits(InOutType, HEXParameterCounter) = "None"

                        Case OutputParamGroupEnum.paramGroupTankSmry, OutputParamGroupEnum.paramGroupTankTransient
                            'Process Reservoir parameters only
                            ReservoirParameterCounter = ReservoirParameterCounter + 1
                            VisualOutput.ReservoirParameters(InOutType, ReservoirParameterCounter) = GetParamIDFromRowData(GRD_JctResults, i)
                            VisualOutput.ReservoirUnits(InOutType, ReservoirParameterCounter) = "None"
                    End Select
                End If
            End If
        Next i

        'Set the number of paramters selected by the user to dialog in Visual Options form...
        '------------------------------------------------------------------------------------
        VisualOutput.NumJctParams(InOutType) = JctParameterCounter
        VisualOutput.NumPumpParams(InOutType) = PumpParameterCounter
        VisualOutput.NumValveParams(InOutType) = ValveParameterCounter
        VisualOutput.NumHEXParams(InOutType) = HEXParameterCounter
        VisualOutput.NumReservoirParams(InOutType) = ReservoirParameterCounter
        VisualOutput.NumJctDesignRequirements(InOutType) = JctDRCounter
        VisualOutput.NumPumpDesignRequirements(InOutType) = PumpDRCounter
        VisualOutput.NumValveDesignRequirements(InOutType) = ValveDRCounter

        'Turn animation on if desired...
        '-------------------------------
        If OPT_InputOutput_Animate.Checked = True Then
            VisualOutput.AnimateOn = True
        Else
            VisualOutput.AnimateOn = False
        End If
    End Sub

    ''' <summary>
    ''' Returns NumberofConditions ascending thresholds. They start at ConvertedMin and step by (Max
    ''' - Min) / NumberofConditions, each passed through FormattedNumber with the digit count chosen
    ''' in CMB_Digits. For example, Max 100, Min 0 and 5 conditions give a step of 20 before
    ''' formatting, so the values are ConvertedMin plus 0, 20, 40, 60 and 80. LMIN is the expected
    ''' last value, (NumberofConditions - 1) steps above ConvertedMin. Max and Min are set by
    ''' FindVRColorMapMaxMin.
    ''' </summary>
    Private Function DetermineDataValues(ByVal NumberofConditions As Integer) As Single()
        Dim i As Integer
        Dim Increment As Single
        Dim LMIN As Single
        Dim AutoNextValues(NumberofConditions - 1) As Single

        Increment = 0
        i = 0
        LMIN = Single.NaN
        Increment = (Max - Min) / NumberofConditions
        Increment = FormattedNumber(Increment, Increment, Increment, CInt(CMB_Digits.AFTListSelectedNameText()))
        LMIN = ConvertedMin + (NumberofConditions - 1) * Increment
        AutoNextValues(0) = ConvertedMin
        For i = 1 To (NumberofConditions - 1)
            AutoNextValues(i) = FormattedNumber(AutoNextValues(i - 1) + Increment, LMIN, ConvertedMin, CInt(CMB_Digits.AFTListSelectedNameText()))
        Next i
        Return AutoNextValues

    End Function

    ''' <summary>
    ''' A Nothing color starts the sequence at HSL (0, 240, 120) with no offset. Otherwise the Hue
    ''' of the same object is raised by HueOffset and that object is returned, so the caller must
    ''' pass back the previous result to advance the sequence.
    ''' </summary>
    Private Function DetermineAutoColors(ByVal HueOffset As Single, ByVal NextColor As AFTHSLColor) As AFTHSLColor

        If NextColor Is Nothing Then
            NextColor = New AFTHSLColor(0, 240, 120)
            Return NextColor
        Else
            NextColor.Hue = NextColor.Hue + HueOffset
            Return NextColor
        End If

    End Function

    ''' <summary>
    ''' Sets the form fields Max and Min to the range of LocalParam over all pipes, and MaxForDigits
    ''' and MinForDigits from absolute values of the same data. Input and steady modes read one
    ''' value per pipe through GetPipeOutputVars, and the two calls differ only in the fifth
    ''' argument. Transient mode reads each pipe's maximum and minimum from TransOutFile.
    ''' </summary>
    Friend Sub FindVRColorMapMaxMin(ByVal InOutType As GRAPHICS.VRModeEnum, ByRef LocalParam As Integer, ByRef LocalUnits As String)
        ' GOHOLD records whether the transient file was already open. It starts True so that input
        ' and steady modes never close the file at the end.
        Dim GOHOLD As Boolean = True
        Dim i As Integer
        Dim PipeIDTrans As Integer
        Dim MaxValue() As Double
        Dim PipeMaxArray() As Single
        Dim PipeMinArray() As Single
        Dim UserSelectedFromMaximum As Integer
        Dim BuffMaxValue As Single

        'Starting and Ending Nodes for pipe, node parameters, and valve parameters
        '------------------------------------------------------------------------
        ReDim MaxValue(GlobalMod.MaxPipeIndex)
        ReDim PipeMaxArray(GlobalMod.MaxPipeIndex)
        ReDim PipeMinArray(GlobalMod.MaxPipeIndex)

        UserSelectedFromMaximum = -1

        'Go through and find max and min of the desired parameters...
        '------------------------------------------------------------
        If (InOutType = VRModeEnum.ModeInput) Then  'Find Max and Min of Inputs for each PIPE (steady)
            GetPipeOutputVars(MaxValue, LocalParam, LocalUnits, 0, True, True, UserSelectedFromMaximum, False, 5)
        ElseIf (InOutType = VRModeEnum.ModeSteadyOutput) Then    'Find Max and Min of Outputs for each PIPE (steady)
            GetPipeOutputVars(MaxValue, LocalParam, LocalUnits, 0, False, True, UserSelectedFromMaximum, False, 5)
        ElseIf (InOutType = VRModeEnum.ModeTransientOutput) Then
            ' The file is opened only if it is closed, and GOHOLD = False then makes the end of
            ' the method close it again, leaving a file that was already open untouched.
            If (TransOutFile.FileIsOpen = False) Then
                TransOutFile.OpenFile(False, -1, False)
                GOHOLD = False
            Else
                GOHOLD = True
            End If

            For i = 1 To GlobalMod.MaxPipeIndex
                ' Go find the parameter and it's assoc value
                PipeIDTrans = GetTransFileIndexFromTag(0, TransObjTypeEnum.TransObjTypePipe, PipeObj(i).Number, 0)
                PipeMaxArray(i) = TransOutFile.GetMaxMinValue(TransObjTypeEnum.TransObjTypePipe, PipeIDTrans, LocalParam, GlobalMod.MaxMinEnum.MaxFlag, True, 0.0, -1.0, -1, -1, LocalUnits, False)
                PipeMinArray(i) = TransOutFile.GetMaxMinValue(TransObjTypeEnum.TransObjTypePipe, PipeIDTrans, LocalParam, GlobalMod.MaxMinEnum.MinFlag, True, 0.0, -1.0, -1, -1, LocalUnits, False)
            Next i
        End If

        'Convert the results if necessary...
        '-----------------------------------
        If (InOutType = VRModeEnum.ModeTransientOutput) Then
            ' For transient results Max comes from the array of per-pipe maximums and Min from the
            ' array of per-pipe minimums. The other bound from each scan goes into BuffMaxValue
            ' and is discarded; the absolute-value scans set MaxForDigits and MinForDigits the
            ' same way.
            Find_MaxMin_AbsoluteValues_In_Array(PipeMaxArray, GlobalMod.MaxPipeIndex, MaxForDigits, BuffMaxValue)
            Find_MaxMin_Values_In_Array(PipeMaxArray, GlobalMod.MaxPipeIndex, Max, BuffMaxValue)

            Find_MaxMin_AbsoluteValues_In_Array(PipeMinArray, GlobalMod.MaxPipeIndex, BuffMaxValue, MinForDigits)
            Find_MaxMin_Values_In_Array(PipeMinArray, GlobalMod.MaxPipeIndex, BuffMaxValue, Min)
        Else
            ' Input and steady modes take both bounds from the single MaxValue array.
            Find_MaxMin_AbsoluteValues_In_Array(MaxValue, GlobalMod.MaxPipeIndex, MaxForDigits, MinForDigits)
            Find_MaxMin_Values_In_Array(MaxValue, GlobalMod.MaxPipeIndex, Max, Min)
        End If

        ' Any bound below the value from GetSpecialOutputFlags(0, True) is clamped to 0, and each
        ' minimum is then capped at its maximum. For example, Max 50 with Min below that value
        ' gives Min 0, while Max below it with Min 10 gives Max 0 and then Min 0.
        If (MaxForDigits < GetSpecialOutputFlags(0, True)) Then
            MaxForDigits = 0.0
        End If

        If (MinForDigits < GetSpecialOutputFlags(0, True)) Then
            MinForDigits = 0.0
        End If

        If (MinForDigits > MaxForDigits) Then
            MinForDigits = MaxForDigits
        End If

        If (Max < GetSpecialOutputFlags(0, True)) Then
            Max = 0.0
        End If

        If (Min < GetSpecialOutputFlags(0, True)) Then
            Min = 0.0
        End If

        If (Min > Max) Then
            Min = Max
        End If

        ' The file is closed only when this method opened it.
        If GOHOLD = False Then
            TransOutFile.CloseFile(False)
        End If

    End Sub

    ''' <summary>
    ''' After any cell edit the reverse button is enabled when the grid has at least one row, and
    ''' disabled otherwise.
    ''' </summary>
    Private Sub GRD_ColorMap_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ColorMap.AfterEdit
        If GRD_ColorMap.Rows >= 1 Then
            ButtonReverseColorSpread.Enabled = True
        Else
            ButtonReverseColorSpread.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Row 0 is ignored. ActiveMap is set to the clicked row before any color is chosen, and only
    ''' the column 3 button opens the color picker.
    ''' </summary>
    Private Sub GRD_ColorMap_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ColorMap.CellButtonClick
        Dim ColorPicker As New ColorDialog()
        Dim TempColor As DialogResult
        With GRD_ColorMap

            If .Row = 0 Then Exit Sub
            ActiveMap = e.Row

            If .Col = 3 Then
                ' The dialog repeats until ColorIsDuplicate returns False, and Cancel leaves the
                ' map unchanged. Picking the cell's current color ends the loop at once, because
                ' that color is already in ColorMapColor and would otherwise be reported as a
                ' duplicate.
                Do
                    ColorPicker.Color = CType(.Cell(CellPropertySettings.flexcpBackColor, .Row, e.Col), Color)
                    ColorPicker.FullOpen = True
                    TempColor = ColorPicker.ShowDialog()
                    If (TempColor = DialogResult.Cancel) Then Exit Sub
                    ' ActiveColor holds the OLE form of the picked color, which ColorIsDuplicate
                    ' compares against the stored map colors.
                    ActiveColor = ColorTranslator.ToOle(ColorPicker.Color)
                    If (CType(.Cell(CellPropertySettings.flexcpBackColor, .Row, e.Col), Color) = ColorPicker.Color) Then
                        Exit Do
                    End If
                Loop Until Not ColorIsDuplicate()

                ' The OLE value is stored in ColorMapColor by grid row and converted back to paint
                ' column 3, so the grid and the array hold the same color.
                ColorMapColor(e.Row) = ColorTranslator.ToOle(ColorPicker.Color)
                .Cell(CellPropertySettings.flexcpBackColor, e.Row, 3) = ColorTranslator.FromOle(ColorMapColor(e.Row))
            End If

        End With

    End Sub

    ''' <summary>
    ''' Accepts 2 to 160 conditions from ComboBoxNumberofConditions; outside that range a warning is
    ''' shown and the existing map is left alone. AutoColorMapRoutine divides by the count minus 1,
    ''' so a single condition would give no finite hue step.
    ''' </summary>
    Private Sub ButtonGenerateColorMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGenerateColorMap.Click

        Dim NumberConditions As Integer
        Dim Message As String


        'Do some error checking: at least two, no more than 160.
        '--------------------------------------------------------
        NumberConditions = CInt(ComboBoxNumberofConditions.Text)
        If NumberConditions < 2 Then
            Message = "You cannot have fewer than two conditions."
            ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        If NumberConditions > 160 Then
            Message = "You cannot have more than 160 conditions."
            ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        'It must be ok!
        '--------------
        AutoColorMapRoutine()

    End Sub

    ''' <summary>
    ''' Replaces the color map with evenly spaced conditions, taking thresholds from
    ''' DetermineDataValues and hues from DetermineAutoColors. The hue step is 160 / (N - 1); with N
    ''' = 5 the step is 40 and the hues are 0, 40, 80, 120 and 160. Thresholds are read from the end
    ''' of the array, so the highest value gets hue 0 and the lowest gets hue 160.
    ''' </summary>
    Private Sub AutoColorMapRoutine()
        Dim i As Integer
        Dim NewConditionPosition As Integer
        Dim DefaultType As Integer
        Dim DialogResponse As System.Windows.Forms.DialogResult
        Dim Message As String
        Dim NewValue As Single
        Dim RangeValue As Single
        Dim NewColor As AFTHSLColor = Nothing
        Dim ColorHueOffset As Integer
        Dim NumberConditions As Single
        Dim AutoNextValues() As Single

        DefaultType = 0
        CHK_DB.CheckState = CheckState.Unchecked  'Don't use default range with auto mapping
        ' DefaultType 4 is the type passed to AddConditionToArrays for every generated condition.
        DefaultType = 4

        ' An existing map is cleared only after the user answers Yes. NumMaps is reset and rows
        ' are removed from the bottom up to row 1, so row 0 stays.
        If GRD_ColorMap.Rows > 1 Then
            Message = "Are you sure you want to reset the color map?"
            DialogResponse = ShowMessage(Message, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
            If DialogResponse = System.Windows.Forms.DialogResult.No Then Exit Sub

            NumMaps = 0
            For i = GRD_ColorMap.Rows - 1 To 1 Step -1
                GRD_ColorMap.RemoveItem(i)
            Next i
        End If

        'Start mapping loop
        '------------------
        NumberConditions = CInt(ComboBoxNumberofConditions.Text)
        RangeValue = 160 / (NumberConditions - 1)
        Erase AutoNextValues
        AutoNextValues = DetermineDataValues(NumberConditions)

        ' NewColor carries over between iterations because DetermineAutoColors advances the object
        ' it was given. ActiveColor is set to each new color before its condition is added.
        For ColorHueOffset = 0 To (NumberConditions - 1)
            NewColor = DetermineAutoColors(RangeValue, NewColor)
            ActiveColor = ColorTranslator.ToOle(NewColor)

            NewValue = AutoNextValues(AutoNextValues.Length() - 1 - ColorHueOffset)
            ' AddConditionToArrays returns the position it used, which is passed as both arguments
            ' to AddColorMapToGrid.
            NewConditionPosition = AddConditionToArrays(NewValue, DefaultType, True)
            AddColorMapToGrid(NewConditionPosition, NewConditionPosition)

        Next ColorHueOffset

    End Sub

    ''' <summary>
    ''' Shows a warning and returns True when no color is chosen yet (ActiveColor below 0) or when
    ''' ActiveColor equals any of ColorMapColor(1) to ColorMapColor(NumMaps). On True, the picker
    ''' loop in GRD_ColorMap_CellButtonClick opens the dialog again.
    ''' </summary>
    Private Function ColorIsDuplicate() As Boolean
        Dim i As Integer
        Dim Message As String

        If ActiveColor < 0 Then
            Message = "No color selected yet. Please click Set Color..."
            ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Return True
        End If

        For i = 1 To NumMaps
            If ActiveColor = ColorMapColor(i) Then
                Message = "The color selected has already been added.  Please select a different color."
                ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' A condition counts as a repeat only if both its value and its operator match an entry in 1
    ''' to NumMaps, so the same value with a different operator is allowed. Values are compared by
    ''' exact Single equality; for example, 10 and 10.5 are different even if they display alike at
    ''' low precision.
    ''' </summary>
    Private Function ValueIsDuplicate(ByVal NewValue As Single, ByVal NewOper As Integer) As Boolean
        Dim i As Integer
        Dim Msg As String

        For i = 1 To NumMaps
            If NewValue = ColorMapValue(i) Then
                If NewOper = ColorMapOperator(i) Then
                    Msg = "The value entered has already been added.  Please enter a different value."
                    ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Return True
                End If
            End If
        Next

        Return False
    End Function

End Class
