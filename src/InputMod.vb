' Fills the input-section views of the Model Data tabs and reports whether a pipe's added losses
' need the grid rebuilt. Pipes and junctions are walked in the order of the module's sorted lists,
' whose Values are the IDs used to index PipeObj and JctObj, and only objects with ShowInModelData
' set are written. FillMDPipeDetail writes formatted pipe lines into the pipe list box.
' FillOrHideJctRawData first adds or removes the Curve_Data tab to match MDPref.ShowJctRawData,
' then writes curve-fit equations and raw data tables for loss junctions and pumps.
' DidAddLossesChange checks a pipe's added losses against the existing grid columns through
' GetAddLossColumn, and Option Compare Text makes this file's string comparisons case-insensitive.
Option Compare Text

Partial Module INPUTMOD
    'This module contains essential code for the inputs section

    Private PipeSortedListForInput As SortedList(Of Integer, Integer)
    ''' <summary>
    ''' Its Values hold junction IDs and are read by zero-based position, as are those of the pipe
    ''' list above. This list must therefore hold at least MaxJctIndex entries, and the pipe list at
    ''' least MaxPipeIndex, before the fill routines run.
    ''' </summary>
    Private JctSortedListForInput As SortedList(Of Integer, Integer)
    Private JctSortedListByType() As SortedList(Of Integer, Integer)
    Private NumUniqueAddLoses As Integer
    Private AddLossCats() As CAddLoss.addlossCatEnum
    Private AddLossTypes() As String
    Friend GridFocus As Int32
    Const NumCommonParams As Integer = 8

    ''' <summary>
    ''' Returns True as soon as one of the pipe's current added losses has no matching grid column.
    ''' Returns False when every loss already has a column or the pipe has no added losses. Losses
    ''' removed since the grid was built never make it return True, because only the losses now on
    ''' the pipe are looked up. PipeIndex is passed ByRef but is only read.
    ''' </summary>
    Private Function DidAddLossesChange(ByRef PipeIndex As Integer) As Boolean

        'This function determines if the add losses for a given pipe changed from the last time the pipe was
        'selected.  While the program can handle adding and deleting add losses from one form to the next,
        'it is easier for the user to keep track of the columns if they remain the same.

        Dim NumAddLosses As Integer
        Dim ChangeFound As Boolean = False
        Dim AddLossIndex As Integer
        Dim AddLossColumn As Integer
        Dim AddLossCat As CAddLoss.addlossCatEnum
        Dim AddLossType As String

        With GlobalMod.PipeObj(PipeIndex).AddLossObj
            For AddLossIndex = 1 To .NumAddLosses

                'If the is an unknown add loss or if this add loss has not been assigned,
                'force a repopulation of the grid.  If this add loss has been unassigned to an
                'a primary object, the add loss type should be set by the Special Parameters
                '(For Pipes) form.
                'Set the add loss type using the add loss category and ID number

                AddLossCat = CType(.LossCategory(AddLossIndex), CAddLoss.addlossCatEnum)
                ' A special-category loss, or one whose LossIndex is 0 and so points at no
                ' AddLossMgr item, is named from its LossID through the special category text.
                ' AddLossCat keeps the stored category for the column lookup either way.
                If AddLossCat = CAddLoss.addlossCatEnum.addlossCatSpecial Or .LossIndex(AddLossIndex) = 0 Then
                    AddLossType = AddLossMgr.GetAddLossCatText(CAddLoss.addlossCatEnum.addlossCatSpecial, .LossID(AddLossIndex))
                Else
                    ' Otherwise the type text comes from the manager's item at LossIndex, so
                    ' LossIndex must be a valid index there.
                    AddLossType = AddLossMgr.AddLossItem(.LossIndex(AddLossIndex)).AddLossType
                End If

                'If the add loss column is zero, it is a new add loss and it is important to
                'repopulate the grid
                AddLossColumn = GetAddLossColumn(AddLossCat, AddLossType)
                ' Zero means no column matches this category and type pair. One miss is enough, so
                ' the loop stops rather than checking the remaining losses.
                If AddLossColumn = 0 Then
                    ChangeFound = True
                    Exit For
                End If

            Next AddLossIndex
        End With

        Return ChangeFound

    End Function


    ''' <summary>
    ''' Rebuilds the pipe detail list box from scratch. For each shown pipe, MakePipeLossPrintString
    ''' fills PrintLine and sets LineCount, then entries 1 through LineCount are added, followed by
    ''' a blank separator entry.
    ''' </summary>
    Private Sub FillMDPipeDetail()

        'This subroutine fills the pipe listbox on the
        'Model Data->Pipes TAB

        If EXE_Mode Then On Error Resume Next

        ' With EXE_Mode set, a runtime error in the steps below is skipped and execution continues
        ' with the next statement. Outside EXE_Mode, errors propagate to the caller.
        With FORMInput.LST_PipeDetail
            ' Hiding the list box while it is cleared and refilled avoids a repaint after each
            ' added item. It is shown again once every pipe is written.
            .Visible = False
            .Items.Clear()

            ' The same PrintLine array is handed to MakePipeLossPrintString for every pipe.
            ' Printing starts at index 1, so entry 0 is never shown.
            Dim PrintLine(1) As String

            Dim LineCount As Integer = 1
            For PipeIndex As Integer = 1 To MaxPipeIndex

                ' Position PipeIndex - 1 gives the pipe ID, so pipes appear in the sorted list's
                ' key order rather than ID order. For example, if the Values come out as {7, 3},
                ' pipe 7 is printed first.
                Dim PipeID As Integer = PipeSortedListForInput.Values(PipeIndex - 1)

                If PipeObj(PipeID).ShowInModelData Then
                    'If the pipe is actually shown (it may be deleted)
                    'Build the print string array for the pipe's data
                    PIPEMod.MakePipeLossPrintString(PipeID, PrintLine, LineCount)
                    'Print out the lines if the pipe is not hidden
                    For LineIndex As Integer = 1 To LineCount
                        .Items.Add(PrintLine(LineIndex))
                    Next LineIndex
                    'Add a space after each pipe
                    .Items.Add(" ")
                End If

            Next PipeIndex
            .Visible = True
        End With

    End Sub

    ''' <summary>
    ''' Adds or removes the Curve_Data tab on the junction tabs, then refills LST_JctRawData. Each
    ''' shown junction with a usable data set in COMPDATA.RawDataManager gets a header, curve-fit
    ''' equation lines, a heading row with a units row, and its raw data table. The list box stays
    ''' hidden while filling and is shown at the end only if the tab exists. An empty result gets a
    ''' single "No curve data" entry.
    ''' </summary>
    Friend Sub FillOrHideJctRawData()

        'This subroutine fills the RawData curve data TAB in the Junctions
        'Model Data->Junctions TAB

        If EXE_Mode Then On Error Resume Next

        ' The list box is cleared before the tab decision, so the removal branch, which returns
        ' early, leaves it empty.
        FORMInput.LST_JctRawData.Visible = False
        FORMInput.LST_JctRawData.Items.Clear()

        With FORMInput.TAB_MDJunctions
            Dim HasPumpData As Boolean

            ' HasPumpData records whether the Curve_Data tab is already present, not whether any
            ' pump exists. It drives both branches below.
            If .TabPages.Contains(.TabPageFromKey("Curve_Data")) Then
                HasPumpData = True
            Else
                HasPumpData = False
            End If

            ' A tab is created only when the preference is on and no tab exists yet, so repeated
            ' calls never add a second Curve_Data page. A tab is added even when MaxJctIndex is 0.
            If MDPref.ShowJctRawData > 0 And Not HasPumpData Then

                ' Controls.Add re-parents the existing list box onto the new page, docked to fill
                ' it, so the page shows the same list box the rest of this routine fills.
                Dim RawDataTab As New RENVEVIATabPage
                With RawDataTab
                    .Name = "Curve_Data"
                    .Text = "Curve Data"
                    .Tag = ToSTR(-2)
                    .Padding = New Padding(8)
                    .Controls.Add(FORMInput.LST_JctRawData)
                    .BackColor = SystemColors.Control
                    FORMInput.LST_JctRawData.Visible = True
                    FORMInput.LST_JctRawData.Dock = DockStyle.Fill
                End With
                .TabPages.Add(RawDataTab)

            ElseIf (MDPref.ShowJctRawData = 0 Or MaxJctIndex = 0) And HasPumpData Then

                ' Removal happens only when the preference is off or there are no junctions, and a
                ' tab exists. Returning here skips the fill entirely. With the preference off and
                ' no tab, neither branch runs and the hidden list box is still filled.
                RemoveTabFromTabStrip(FORMInput.TAB_MDJunctions, "Curve_Data")
                FORMInput.LST_JctRawData.Visible = False
                Exit Sub

            End If


        End With

        'If there are no pumps, then set the pump curve data listbox to be invisible to speed screen painting.
        'This does not solve the problem of screen painting when tabs are selected and deselected when there
        'are no pumps within the model.  This feature cannot be disabled because the tab adds significant time
        'to the model loading if the tab is deleted/readded/deleted/readded each time before the user selects
        'the junctions tab to view the model data.

        Dim DataSetIndex As Integer
        ' Records which branch found the valid data set, 1 for loss junctions and 2 for pumps, so
        ' the print step picks the matching layout. It is set in the same step that sets
        ' HasValidRawDataFile.
        Dim LastConfigIsNotNPump As Integer
        Dim HasValidRawDataFile As Boolean

        ' Junctions are visited in JctSortedListForInput order, reading Values by zero-based
        ' position as for pipes.
        For JctIndex As Integer = 1 To MaxJctIndex

            Dim JctID As Integer = JctSortedListForInput.Values(JctIndex - 1)
            ' LineIndex counts passes of the Do loop for this junction. For a pump it is the
            ' configuration number; for a loss junction only pass 1 can produce output.
            Dim LineIndex As Integer = 0

            With GlobalMod.JctObj(JctID)
                If .ShowInModelData Then
                    ' Each pass either prints one block or exits. A pass exits when it finds no
                    ' usable raw data file. Junction types not listed below exit on the first
                    ' pass, loss junctions on the second, and pumps at the first configuration
                    ' without data. For example, a pump with three configurations where only 1 and
                    ' 3 have data sets prints configuration 1, stops at 2, and never shows 3.
                    Do While True
                        ' Both values are reset at the start of every pass so a data set found on
                        ' an earlier pass is not printed again.
                        HasValidRawDataFile = False
                        DataSetIndex = 0
                        Select Case .JctType
                            Case JunctionTypeEnum.TYPE_FLOWINLET, JunctionTypeEnum.TYPE_INLETCONNECT, JunctionTypeEnum.TYPE_FLOWOUTLET, JunctionTypeEnum.TYPE_SPHERICALNOZZLE, JunctionTypeEnum.TYPE_ORIFICE, JunctionTypeEnum.TYPE_CONTROLVALVE, JunctionTypeEnum.TYPE_GENERICLOSS_XN, JunctionTypeEnum.TYPE_ENERGY_MDOT, JunctionTypeEnum.TYPE_MAJORLOSS
                                LineIndex += 1
                                If LineIndex = 1 Then
                                    ' Only K-variable and polynomial loss models are considered;
                                    ' other loss models never print a block.
                                    If .SpecificJunctionType.LossType = lossModelEnum.lossModelKVariable Or .SpecificJunctionType.LossType = lossModelEnum.lossModelPolynomial Then

                                        If EmptyString(.RawDataFileName) = False Then
                                            ' A returned index of 0 or less means the file name
                                            ' matches no loaded data set, and nothing is printed
                                            ' for the junction.
                                            DataSetIndex = COMPDATA.RawDataManager.GetDataSetIndex(.RawDataFileName)
                                            If DataSetIndex > 0 Then
                                                HasValidRawDataFile = True
                                                LastConfigIsNotNPump = 1
                                            End If
                                        End If
                                    End If
                                End If
                            Case JunctionTypeEnum.TYPE_NPUMP
                                LineIndex += 1
                                ' The count test keeps PumpConfig(LineIndex) from being read past
                                ' the last configuration. A Nothing entry also ends the loop.
                                If .JPump.NumConfigs >= LineIndex Then
                                    If Not .JPump.PumpConfig(LineIndex) Is Nothing Then
                                        If EmptyString(.JPump.PumpConfig(LineIndex).RawDataFileName) = False Then
                                            DataSetIndex = COMPDATA.RawDataManager.GetDataSetIndex(.JPump.PumpConfig(LineIndex).RawDataFileName)
                                            If DataSetIndex > 0 Then
                                                HasValidRawDataFile = True
                                                LastConfigIsNotNPump = 2
                                            End If
                                        End If
                                    End If
                                End If
                        End Select

                        If HasValidRawDataFile And DataSetIndex > 0 Then
                            Select Case LastConfigIsNotNPump
                                Case 1
                                    'First
                                    Dim FlowSymbol As String
                                    ' The flow symbol is Q for volumetric flow and mdot otherwise.
                                    ' The pressure symbol below is dH for HGL and dP otherwise.
                                    If .SpecificJunctionType.FlowType = FlowTypeEnum.TYPE_VOLFLOW Then FlowSymbol = "Q" Else FlowSymbol = "mdot"
                                    Dim FlowUnits As String = .SpecificJunctionType.FlowUnits

                                    Dim PressureSymbol As String
                                    If .SpecificJunctionType.PressureType = PressureTypeEnum.TYPE_HGL Then PressureSymbol = "dH" Else PressureSymbol = "dP"
                                    Dim PressureUnits As String = .SpecificJunctionType.PressureUnits

                                    Dim JLine As String
                                    JLine = COMPDATA.JunctionTypeText(.JctType) & " -- " & .NumberAndName(True, 1, True) & " -- Loss Data --"
                                    FORMInput.LST_JctRawData.Items.Add(JLine)

                                    ' A K-variable loss is labeled K with empty units, so the
                                    ' units row below leaves out the pressure column.
                                    If .SpecificJunctionType.LossType = lossModelEnum.lossModelKVariable Then
                                        PressureSymbol = "K"
                                        PressureUnits = ""
                                    End If

                                    'For a K-Variable Loss, there is no curve data.  Print out "Curve Fit: K = units"
                                    JLine = "Curve Fit: " & PressureSymbol & " = "

                                    ' Terms are built in ascending power, and zero constants are
                                    ' left out entirely. For example, constants {c0, 0, c2} give
                                    ' "dP = c0 + c2 * Q^2". When c0 is zero, the text after "="
                                    ' begins with " + ".
                                    If .SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial Then
                                        For i As Integer = 0 To .SpecificJunctionType.NumCurveFitConsts - 1
                                            If .SpecificJunctionType.CurveFitConstant(i) <> 0.0# Then
                                                If i = 0 Then
                                                    JLine &= CommonStrings.ToSTR(.SpecificJunctionType.CurveFitConstant(i))
                                                ElseIf i = 1 Then
                                                    JLine &= " + " & CommonStrings.ToSTR(.SpecificJunctionType.CurveFitConstant(i)) & " * " & FlowSymbol
                                                Else
                                                    JLine &= " + " & CommonStrings.ToSTR(.SpecificJunctionType.CurveFitConstant(i)) & " * " & FlowSymbol & "^" & CommonStrings.ToSTR(i)
                                                End If
                                            End If
                                        Next

                                    ' X-Y interpolation has no equation, so only a label is
                                    ' appended. Any other fit type leaves the line ending at " =
                                    ' ".
                                    ElseIf .SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypeXYInterpolation Then
                                        JLine = JLine & "X-Y Interpolated Data"
                                    End If

                                    FORMInput.LST_JctRawData.Items.Add(JLine)
                                    FORMInput.LST_JctRawData.Items.Add("")
                                    JLine = vbTab & FlowSymbol & vbTab & PressureSymbol
                                    FORMInput.LST_JctRawData.Items.Add(JLine)
                                    ' String.IsNullOrEmpty catches the K case, where PressureUnits
                                    ' was set to an empty string.
                                    If String.IsNullOrEmpty(PressureUnits) Then
                                        JLine = vbTab & "(" & FlowUnits & ")" & vbTab
                                    Else
                                        JLine = vbTab & "(" & FlowUnits & ")" & vbTab & "(" & PressureUnits & ")"
                                    End If
                                    FORMInput.LST_JctRawData.Items.Add(JLine)

                                    'Build and print the joined array of strings for the raw data
                                    Dim RawData As String
                                    ' The loss table is requested with first argument 1 and the
                                    ' pump table below with 0. Both use tab separators so the
                                    ' columns line up under the tab-separated headings.
                                    RawData = COMPDATA.RawDataManager.DataSet(DataSetIndex).DataList(1, False, sepTypeEnum.sepTypeTab, True, False, True)

                                    AddStringArrayToListBox_NotAFT(FORMInput.LST_JctRawData, RawData, True, False)

                                    FORMInput.LST_JctRawData.Items.Add("")
                                Case 2
                                    'First
                                    Dim FlowSymbol, FlowUnits As String
                                    ' Pump settings are compared with 0 directly. FlowType 0 gives
                                    ' Q, PressureType 0 gives the dH and NPSHR pair, and PowerType
                                    ' 0 gives Eff; any other value picks mdot, dP and NPSPR, or
                                    ' Power.
                                    If .JPump.FlowType = 0 Then FlowSymbol = "Q" Else FlowSymbol = "mdot"
                                    FlowUnits = .JPump.FlowUnits

                                    'Init for secnd
                                    Dim PressureSymbol, PressureUnits, EnergySymbol, EnergyUnits As String
                                    If .JPump.PressureType = 0 Then
                                        PressureSymbol = "dH"
                                        EnergySymbol = "NPSHR"
                                    Else
                                        PressureSymbol = "dP"
                                        EnergySymbol = "NPSPR"
                                    End If

                                    PressureUnits = .JPump.PressureUnits
                                    ' NPSH values share the pressure units, so the third column
                                    ' reuses PressureUnits.
                                    EnergyUnits = PressureUnits

                                    'Init for third
                                    Dim PowerSymbol, PowerUnits As String
                                    If .JPump.PowerType = 0 Then PowerSymbol = "Eff" Else PowerSymbol = "Power"
                                    PowerUnits = .JPump.PowerUnits

                                    Dim JLine As String

                                    ' The pump header is written only on the first configuration
                                    ' pass, so all configurations of one pump sit under a single
                                    ' heading.
                                    If LineIndex = 1 Then
                                        JLine = COMPDATA.JunctionTypeText(.JctType) & " -- " & .NumberAndName(True, 1, True) & " -- Pump Curve Data --"
                                        FORMInput.LST_JctRawData.Items.Add(JLine)
                                    End If

                                    ' The line with configuration name, RPM and impeller diameter
                                    ' appears only for pumps with more than one configuration.
                                    If .JPump.NumConfigs > 1 Then
                                        JLine = "Pump Configuration: " & .JPump.PumpConfig(LineIndex).ConfigName & ", RPM = " & .JPump.PumpConfig(LineIndex).RPM & ", Impeller = " & .JPump.PumpConfig(LineIndex).ImpellerDia & " " & .JPump.PumpConfig(LineIndex).ImpellerDiaUnits
                                        FORMInput.LST_JctRawData.Items.Add(JLine)
                                    End If

                                    With .JPump.PumpConfig(LineIndex)
                                        ' The head or pressure line is always written, even when
                                        ' its fit type is neither polynomial nor imported.
                                        JLine = "  " & PressureSymbol & " = "

                                        'First
                                        If .CurveFitType = CPumpConfiguration.FitTypeEnum.PUMP_CURVEFIT_POLYNOMIAL Then
                                            For i As Integer = 0 To .NumCurveFitConsts - 1
                                                If .CurveFitConstant(i) <> 0.0# Then
                                                    If i = 0 Then
                                                        JLine &= CommonStrings.ToSTR(.CurveFitConstant(i))
                                                    ElseIf i = 1 Then
                                                        JLine &= " + " & CommonStrings.ToSTR(.CurveFitConstant(i)) & " * " & FlowSymbol
                                                    Else
                                                        JLine &= " + " & CommonStrings.ToSTR(.CurveFitConstant(i)) & " * " & FlowSymbol & "^" & CommonStrings.ToSTR(i)
                                                    End If
                                                End If
                                            Next

                                        ElseIf .CurveFitType = CPumpConfiguration.FitTypeEnum.PUMP_CURVEFIT_IMPORT Then
                                            JLine = JLine & "X-Y Interpolated Data"
                                        End If
                                        FORMInput.LST_JctRawData.Items.Add(JLine)

                                        'Second
                                        If .NumNPSHCurveFitConsts > 0 Then
                                            ' The NPSH and efficiency or power lines are written
                                            ' only when their constant counts are above zero. The
                                            ' heading rows below still always list all four
                                            ' columns.
                                            JLine = "  " & EnergySymbol & " = "

                                            If .NPSHCurveFitType = CPumpConfiguration.FitTypeEnum.PUMP_CURVEFIT_POLYNOMIAL Then
                                                For i As Integer = 0 To .NumNPSHCurveFitConsts - 1
                                                    If .NPSHCurveFitConstant(i) <> 0.0# Then
                                                        If i = 0 Then
                                                            JLine &= CommonStrings.ToSTR(.NPSHCurveFitConstant(i))
                                                        ElseIf i = 1 Then
                                                            JLine &= " + " & CommonStrings.ToSTR(.NPSHCurveFitConstant(i)) & " * " & FlowSymbol
                                                        Else
                                                            JLine &= " + " & CommonStrings.ToSTR(.NPSHCurveFitConstant(i)) & " * " & FlowSymbol & "^" & CommonStrings.ToSTR(i)
                                                        End If
                                                    End If
                                                Next

                                            ElseIf .NPSHCurveFitType = CPumpConfiguration.FitTypeEnum.PUMP_CURVEFIT_IMPORT Then
                                                JLine = JLine & "X-Y Interpolated Data"
                                            End If
                                            FORMInput.LST_JctRawData.Items.Add(JLine)
                                        End If

                                        'Third
                                        If .NumEffCurveFitConsts > 0 Then
                                            JLine = "  " & PowerSymbol & " = "

                                            If .EffCurveFitType = CPumpConfiguration.FitTypeEnum.PUMP_CURVEFIT_POLYNOMIAL Then
                                                For i As Integer = 0 To .NumEffCurveFitConsts - 1
                                                    If .EffCurveFitConstant(i) <> 0.0# Then
                                                        If i = 0 Then
                                                            JLine &= CommonStrings.ToSTR(.EffCurveFitConstant(i))
                                                        ElseIf i = 1 Then
                                                            JLine &= " + " & CommonStrings.ToSTR(.EffCurveFitConstant(i)) & " * " & FlowSymbol
                                                        Else
                                                            JLine &= " + " & CommonStrings.ToSTR(.EffCurveFitConstant(i)) & " * " & FlowSymbol & "^" & CommonStrings.ToSTR(i)
                                                        End If
                                                    End If
                                                Next

                                            ElseIf .EffCurveFitType = CPumpConfiguration.FitTypeEnum.PUMP_CURVEFIT_IMPORT Then
                                                JLine = JLine & "X-Y Interpolated Data"
                                            End If
                                            FORMInput.LST_JctRawData.Items.Add(JLine)

                                        End If
                                    End With

                                    'Columns
                                    FORMInput.LST_JctRawData.Items.Add("")
                                    ' Four tab-separated headings, with units in parentheses on
                                    ' the next row. Unlike the loss case, empty units still print
                                    ' as "()".
                                    JLine = vbTab & FlowSymbol & vbTab & PressureSymbol & vbTab & EnergySymbol & vbTab & PowerSymbol
                                    FORMInput.LST_JctRawData.Items.Add(JLine)
                                    JLine = vbTab & "(" & FlowUnits & ")" & vbTab & "(" & PressureUnits & ")" & vbTab & "(" & EnergyUnits & ")" & vbTab & "(" & PowerUnits & ")"
                                    FORMInput.LST_JctRawData.Items.Add(JLine)

                                    'Build and print the joined array of strings for the raw data
                                    Dim RawData As String
                                    RawData = COMPDATA.RawDataManager.DataSet(DataSetIndex).DataList(0, False, sepTypeEnum.sepTypeTab, True, False, True)

                                    AddStringArrayToListBox_NotAFT(FORMInput.LST_JctRawData, RawData, True, False)

                                    ' A blank entry separates configuration blocks, and the next
                                    ' pass moves to configuration LineIndex + 1.
                                    FORMInput.LST_JctRawData.Items.Add("")
                            End Select
                        Else
                            ' A pass with no usable data ends this junction's output.
                            Exit Do
                        End If
                    Loop
                End If
            End With

        Next JctIndex

        ' An empty list box after all junctions means no shown junction had a usable data set.
        If FORMInput.LST_JctRawData.Items.Count = 0 Then
            FORMInput.LST_JctRawData.Items.Add("No curve data")
        End If

        ' Visibility is restored only when the tab exists, so with the preference off the filled
        ' list box stays hidden.
        If FORMInput.TAB_MDJunctions.TabPages.Contains(FORMInput.TAB_MDJunctions.TabPageFromKey("Curve_Data")) Then
            FORMInput.LST_JctRawData.Visible = True
        End If

    End Sub

End Module
