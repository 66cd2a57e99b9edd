' Fills the pipe form's dropdowns and summary list from unit tables, pipe material and size-range
' data, the form's additional-loss string and the other pipes in the model. Load_Units fills the
' unit combos and most fixed lists. Load_User_PipeSizes must run before Load_User_PipeTypes,
' because the type list reads the selected size's value and text. LoadAddLossLocal parses the loss
' string into list rows and a total K. LoadComboNames and LoadOtherPipeNums list the model's
' pipes. Option Compare Text makes the "=" name comparisons below case-insensitive.
Option Compare Text

#Region "Imports"

Imports System.Math
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors
Imports DevExpress.XtraCharts
Imports EGIS.ShapeFileLib
Imports EpanetDLLMod
Imports DevExpress.XtraReports.UI
Imports System.IO
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing

#End Region

Partial Friend Class PipeForm
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Controls"

#End Region

#Region "Functions and Subs"

    ''' <summary>
    '''     Sub to fill all unit combo boxes on pipes form.
    ''' </summary>
    Private Sub Load_Units()

        ' In EXE mode an error in one loader skips to the next line, so one failing combo does not
        ' stop the rest from filling.
        If EXE_Mode Then On Error Resume Next
        Dim OldLoadFlag As Boolean

        UNITS.Load_Length_Units(CMB_Length)
        UNITS.Load_Diameter_Units(CMB_InnerDiameterUnits)
        UNITS.Load_Diameter_Units(CMB_FrictionUnits)
        Load_Diameter_Units(CMB_NonCylinder1Units)
        Load_Diameter_Units(CMB_NonCylinder2Units)
        Load_Diameter_Units(CMB_InsulationThicknessUnits)
        ' Only the insulation thickness combo is given a selection here, taken from entry 10 of
        ' the preferred units.
        SetListIndexToUnits(CMB_InsulationThicknessUnits, COMPDATA.ParameterData.PreferredUnits(10))
        Load_HeatFlux_Units(CMB_HeatFluxUnits)
        Load_Length_Units(CMB_ElevationUnits)
        Load_Pressure_Units(CMB_RefPressureUnits)
        Load_Diameter_Units(CMB_WallThicknessUnits)
        Load_PressureAbsolute_Units(CMB_ModulusElasticityUnits)

        With CMB_FlowParameterType
            ' BindStart and BindEnd bracket each batch of AFTListAdd calls; every loader in this
            ' file follows that pattern.
            .BindStart()
            ' Each entry's value is the first index passed to FlowParameterText, so selection
            ' values are 0, 1 and 2.
            CMB_FlowParameterType.AFTListAdd(FlowParameterText(0, 0), 0)
            CMB_FlowParameterType.AFTListAdd(FlowParameterText(1, 0), 1)
            CMB_FlowParameterType.AFTListAdd(FlowParameterText(2, 0), 2)
            .BindEnd()
            .SelectedIndex = 0
        End With

        ' LoadFlag is saved here and restored after LoadPipeGeometries, so any change that call
        ' makes to it does not outlast the call.
        OldLoadFlag = LoadFlag

        LoadPipeGeometries(CMB_Geometry)

        LoadFlag = OldLoadFlag

        LoadHeatTransferTypes()

        Load_Roughness_Text(CMB_FrictionType)

        LoadUserMats()  'Fill User editable Material Combo box

        Load_Velocity_Units(CMB_WavespeedUnits)

        ' Adds the numbers 1 through MaxDataPointsInTables in steps of 1.
        CommonControls.FillComboNumbers(CMB_NumIntermediateElevations, 1, COMPDATA.GeneralPref.MaxDataPointsInTables, 1, "", True)

        ' Called with ExternalOnly left False, so all ten insulation counts (0 to 9) are offered.
        FillComboNumInsulations()

        Load_Velocity_Units(CMB_FluidVelocity_PipeDepthUnits)

    End Sub   'Load_Units


    ''' <summary>
    '''     Sub to fill heat transfer type combobox.
    ''' </summary>
    Private Sub LoadHeatTransferTypes()

        ' Item values do not follow list position. With HeatXferAvailable = 2, position 3 holds
        ' value 5, so the model must be read by value, not by index.
        With CMB_HeatTransferModel

            .BindStart()

            .AFTListAdd("Adiabatic (Perfectly Insulated)", 0)
            .AFTListAdd("Isothermal", 1)
            ' A value of 2 offers all eight models and 1 offers four. Any other value leaves only
            ' Adiabatic and Isothermal.
            If SystemData.HeatXferAvailable = 2 Then
                .AFTListAdd("Convective Heat Transfer", 2)
                .AFTListAdd("Conv. Heat Transfer and Heat Flux", 5)
                .AFTListAdd("Conv. Heat Transfer with Heat Tracing", 6)
                .AFTListAdd("Constant Heat Flux", 3)
                .AFTListAdd("Constant Heat Rate", 4)
                .AFTListAdd("Buried Pipe", 7)
            ElseIf SystemData.HeatXferAvailable = 1 Then
                .AFTListAdd("Constant Heat Flux", 3)
                .AFTListAdd("Constant Heat Rate", 4)
            End If

            .BindEnd()
            ' The first entry, Adiabatic, is always the default after a reload.
            .SelectedIndex = 0

        End With

    End Sub

    ''' <summary>
    ''' With ExternalOnly True the combo holds counts 0 to 3, otherwise 0 to 9. Each entry's value
    ''' equals its count.
    ''' </summary>
    Private Sub FillComboNumInsulations(Optional ByVal ExternalOnly As Boolean = False)
        Dim C As Integer
        Dim Stringx As String

        With CMB_NumInsulations
            .BindStart()

            If ExternalOnly Then
                For C = 0 To 3
                    Stringx = GetNumInsulationsText(C)
                    .AFTListAdd(Stringx, C)
                Next
            Else
                For C = 0 To 9
                    Stringx = GetNumInsulationsText(C)
                    .AFTListAdd(Stringx, C)
                Next
            End If

            .BindEnd()
        End With

    End Sub

    ''' <summary>
    ''' Subtracts the grid's segment lengths from the total length. Column 1 of rows 1 to Rows-2 is
    ''' summed, skipping header row 0, the last row and NeglectRow. Example: length 100, Rows = 4,
    ''' rows 1 and 2 hold 30 and 45, giving 25. With NeglectRow = 2 the result is 70.
    ''' </summary>
    Private Function LengthRemainder(Optional ByRef NeglectRow As Integer = 0) As Single

        Dim I As Integer, Sum As Single, Remainder As Single

        Sum = 0
        With GRD_PipeElev
            ' The default NeglectRow of 0 is the header row, which the loop never visits, so by
            ' default no data row is skipped.
            For I = 1 To .Rows - 2
                If I <> NeglectRow Then
                    Sum = Sum + CommonNumbers.CSingle(.TextMatrix(I, 1), False, False)
                End If
            Next I
        End With
        ' An empty length box leaves Remainder at its default of 0, whatever the grid holds.
        If Not String.IsNullOrEmpty(TXT_Length.Text) Then
            Remainder = CommonNumbers.CSingle(TXT_Length.Text, False, False) - Sum
        End If
        Return Remainder

    End Function   'LengthRemainder

    ''' <summary>
    '''     Loads user specified pipe sizes to combobox.
    ''' </summary>
    Private Sub Load_User_PipeSizes()

        If EXE_Mode Then On Error Resume Next

        Dim Mtrl As Integer, I As Integer, J As Integer
        Dim NewSize As Boolean, PrintString As String, ValueFound As Boolean

        ' A material value of 0 or less adds no sizes, so the size list is left empty.
        Mtrl = CMB_Material.AFTListSelectedValue()
        CMB_Size.BindStart()
        ' Only when automated sizing is in use, the Optimize option is checked and a size range is
        ' selected is the list limited to that range's sizes. Every other case lists all the
        ' material's sizes with 1-based values.
        If IsAutomatedSizingUsedAny() Then
            If Mtrl > 0 And OPT_Optimize_Optimize.Checked And LST_SizeRanges.SelectedIndex > -1 Then
                With PipeSizeRange(GetPipeSizeRangeNumber(LST_SizeRanges.Text))
                    For J = 1 To .NumDiscreteSizes
                        NewSize = False
                        For I = 0 To CMB_Size.AFTList.Count - 1
                            ' NewSize is set True when the name is already in the list, so a range
                            ' entry repeated across types adds its size only once.
                            If CMB_Size.AFTList(I).Name = .DiscreteSizeList(J).MSize Then
                                NewSize = True
                                Exit For
                            End If
                        Next
                        If Not NewSize Then
                            ' The stored value is the size's index within the material, looked up
                            ' by name, so it matches the values used on the non-range path.
                            CMB_Size.AFTListAdd(.DiscreteSizeList(J).MSize, PipeMaterialList(Mtrl).GetSizeIndex(.DiscreteSizeList(J).MSize))
                        End If
                    Next J
                End With
            ElseIf Mtrl > 0 Then
                With PipeMaterialList(Mtrl)
                    For J = 1 To .NumSizes
                        CMB_Size.AFTListAdd(.PipeSize(J).Name, J)
                    Next J
                End With
            End If
        ElseIf Mtrl > 0 Then
            With PipeMaterialList(Mtrl)
                For J = 1 To .NumSizes
                    CMB_Size.AFTListAdd(.PipeSize(J).Name, J)
                Next J
            End With
        End If

        CMB_Size.BindEnd()

    End Sub   'Load_User_PipeSizes

    ''' <summary>
    '''     Loads user specified pipe types to combobox.
    ''' </summary>
    Private Sub Load_User_PipeTypes()

        If EXE_Mode Then On Error Resume Next

        Dim Mtrl As Integer, J As Integer, I As Integer
        Dim NewType As Boolean, NewSize As Boolean
        Dim PrintString As String, Size As Integer

        ' If no size is selected the sub exits before BindStart, so CMB_Type keeps whatever it
        ' held before and no warning is shown.
        Mtrl = CMB_Material.AFTListSelectedValue()

        If CMB_Size.SelectedItem Is Nothing Then
            Size = -1
            Exit Sub
        End If
        Size = CMB_Size.AFTListSelectedValue()
        CMB_Type.BindStart()
        If IsAutomatedSizingUsedAny() Then
            ' The range path for types also needs OptimizeLevel above 2. Otherwise, even with
            ' automated sizing, all types of the selected size are listed.
            If Mtrl > 0 And Size > 0 And OPT_Optimize_Optimize.Checked _
            And LST_SizeRanges.SelectedIndex > -1 _
            And OptimizationData.OptimizeLevel > 2 Then
                With PipeSizeRange(GetPipeSizeRangeNumber(LST_SizeRanges.Text))
                    For J = 1 To .NumDiscreteSizes
                        NewSize = False
                        ' Only range entries whose size name matches the selected size text are
                        ' considered. Their type names are added once each, with values from
                        ' GetTypeIndex.
                        If CMB_Size.Text = .DiscreteSizeList(J).MSize Then
                            For I = 0 To CMB_Type.AFTList.Count - 1
                                If CMB_Type.AFTList(I).Name = .DiscreteSizeList(J).MType Then
                                    NewSize = True
                                    Exit For
                                End If
                            Next
                            If Not NewSize Then
                                CMB_Type.AFTListAdd(.DiscreteSizeList(J).MType, PipeMaterialList(Mtrl).PipeSize(Size).GetTypeIndex(.DiscreteSizeList(J).MType))
                            End If
                        End If
                    Next J
                End With
            ElseIf Mtrl > 0 And Size > 0 Then
                With PipeMaterialList(Mtrl).PipeSize(Size)
                    For J = 1 To .NumTypes
                        CMB_Type.AFTListAdd(.PipeType(J).Name, J)
                    Next J
                End With
            End If
        ElseIf Mtrl > 0 And Size > 0 Then
            With PipeMaterialList(Mtrl).PipeSize(Size)
                For J = 1 To .NumTypes
                    CMB_Type.AFTListAdd(.PipeType(J).Name, J)
                Next J
            End With
        End If

        CMB_Type.BindEnd()

        ' Any path that adds no types shows this warning, including a material value of 0 and a
        ' range with no matching entry.
        If CMB_Type.AFTList.Count = 0 Then
            PrintString = "Could not find specified custom pipe material size and type in user data file."
            COMMON.ShowMessage(PrintString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub   'Load_User_PipeTypes

    ''' <summary>
    '''     Loads additional losses to the list.
    ''' </summary>
    Private Sub LoadAddLossLocal()

        If EXE_Mode Then On Error Resume Next

        Dim K As Single, Total As Single, Width As Single, WidthCrit As Single
        Dim NumCols As Integer
        Dim LineStringCol(,) As String, TextError As String
        Dim LossCategory, LastLossCategory As CAddLoss.addlossCatEnum
        Dim ItemNumber, TextWidth As Integer, LastItemNumber As Integer
        Dim ShowDarby As Boolean = False, LineLossValue As Single
        Dim PerUnits As Boolean, Multiplier As Integer, TempLOSSTYPE As Integer, IndentChar As String

        Dim LineString, DataFormat As String, TempSng As Single

        ' With no loss string or no inner diameter, the summary ends up with no rows and the Darby
        ' label is hidden. TXT_TotalLosses is not updated and CheckAdditionalLossesOnTab is not
        ' called.
        If CommonStrings.EmptyString(TempLossDataString) Or String.IsNullOrEmpty(TXT_InnerDiameter.Text) Then
            LST_Summary.BindStart()
            LST_Summary.BindEnd()
            LBL_PlusDynamicLosses.Visible = ShowDarby
            Exit Sub
        End If

        ItemNumber = 1
        Total = 0
        LastLossCategory = -1
        LST_Summary.BindStart()
        ' Width is passed to FindCurrentPipeDia once before the loop and is then the size argument
        ' for every CalcLossForItem call below.
        Call FindCurrentPipeDia(Nothing, Width, False)
        Do
            ' Each pass parses one entry of TempLossDataString into category, loss type,
            ' multiplier, K, WidthCrit and library item number. The loop stops only when the loss
            ' type comes back negative.
            COMPDATA.AddLossMgr.ParseLossString(ItemNumber, TempLossDataString, LossCategory, TempLOSSTYPE, Multiplier, K, WidthCrit, LastItemNumber)
            If TempLOSSTYPE > -1 Then
                With LST_Summary
                    ' A header row is added whenever the category changes, with the negated
                    ' category as its value. Headers after the first are preceded by a blank row
                    ' of value -1. Type 800 writes its own header in its case below.
                    If (LossCategory <> LastLossCategory) And (TempLOSSTYPE <> 800) Then
                        If .AFTList.Count > 0 Then .AFTListAdd("", -1)    'add blank line
                        .AFTListAdd(ToUpperAFT(COMPDATA.AddLossMgr.GetAddLossCatText(LossCategory, TempLOSSTYPE)), (-1 * (CInt(LossCategory))))
                        LastLossCategory = LossCategory
                    End If
                    ' Entries with a category of 1 or more and a library item show the item's
                    ' name, K, multiplier and line total. Dynamic-K and flange items show special
                    ' text in place of numbers and add nothing to Total.
                    If CInt(LossCategory) >= 1 And LastItemNumber > 0 Then
                        LineString = COMPDATA.AddLossMgr.AddLossItem(LastItemNumber).GetDisplayName(2, True)
                        If COMPDATA.AddLossMgr.AddLossItem(LastItemNumber).IsDynamicK Then
                            LineString = LineString & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                            LineString = LineString & vbTab & Multiplier.ToString
                            LineString = LineString & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                        Else
                            If COMPDATA.AddLossMgr.AddLossItem(LastItemNumber).Category = CAddLoss.addlossCatEnum.addlossCatFlange Then
                                LineString = LineString & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                                LineString = LineString & vbTab & Multiplier.ToString
                                LineString = LineString & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                            Else
                                ' K is computed at the current pipe size, and the line total is K
                                ' times the multiplier. Example: K 0.30 with multiplier 4 shows
                                ' 0.30, 4 and 1.20, and adds 1.20 to Total.
                                TempSng = COMPDATA.AddLossMgr.AddLossItem(LastItemNumber).CalcLossForItem(-1, Width, 0)
                                LineLossValue = TempSng * Multiplier
                                Total = Total + LineLossValue
                                LineString = LineString & vbTab & Format(TempSng, "###0.00")
                                LineString = LineString & vbTab & ToSTR(Multiplier)
                                LineString = LineString & vbTab & Format(LineLossValue, "###0.00")
                            End If
                        End If
                        .AFTListAdd("    " & LineString, LastItemNumber)
                        ' A Darby 3K item marks the total as incomplete, so LBL_PlusDynamicLosses
                        ' is shown at the end.
                        If COMPDATA.AddLossMgr.AddLossItem(LastItemNumber).Source = CAddLoss.addlossSourceEnum.addlossSourceDarby3K Then ShowDarby = True
                    Else
                        Select Case TempLOSSTYPE

                            Case 1, 2, 3, 4
                                ' An angle above 179 or below 1 is reported as abrupt; otherwise
                                ' the angle in degrees is shown. K carries the angle for these
                                ' types and WidthCrit carries the area ratio.
                                If K > 179 Or K < 1 Then
                                    TextError = "Abrupt"
                                Else
                                    TextError = "Angle=" & ToSTR(K) & " deg."
                                End If
                                Select Case TempLOSSTYPE

                                    Case 1
                                        LineString = "Contraction to Smaller Area, " & TextError & ", AR=" & ToSTR(WidthCrit)
                                        TempSng = Calc_PipeAreaChange_K(TempLOSSTYPE, K, WidthCrit)
                                        LineLossValue = TempSng * Multiplier
                                        LineString = LineString & vbTab & Format(TempSng, "###0.00")
                                        LineString = LineString & vbTab & ToSTR(Multiplier)
                                        LineString = LineString & vbTab & Format(LineLossValue, "###0.00")

                                    Case 2
                                        LineString = "Expansion to Pipe Area, " & TextError & ", AR=" & ToSTR(WidthCrit)
                                        TempSng = Calc_PipeAreaChange_K(TempLOSSTYPE, K, WidthCrit)
                                        LineLossValue = TempSng * Multiplier
                                        LineString = LineString & vbTab & Format(TempSng, "###0.00")
                                        LineString = LineString & vbTab & ToSTR(Multiplier)
                                        LineString = LineString & vbTab & Format(LineLossValue, "###0.00")

                                    Case 3
                                        LineString = "Contraction to Pipe Area, " & TextError & ", AR=" & ToSTR(WidthCrit)
                                        ' Cases 3 and 4 divide the computed K by the area ratio
                                        ' squared, while cases 1 and 2 use it directly. Example:
                                        ' computed K 0.40 with AR 2 gives 0.10.
                                        TempSng = Calc_PipeAreaChange_K(TempLOSSTYPE, K, WidthCrit) / WidthCrit ^ 2
                                        LineLossValue = TempSng * Multiplier
                                        LineString = LineString & vbTab & Format(TempSng, "###0.00")
                                        LineString = LineString & vbTab & ToSTR(Multiplier)
                                        LineString = LineString & vbTab & Format(LineLossValue, "###0.00")

                                    Case 4
                                        LineString = "Expansion to Larger Area, " & TextError & ", AR=" & ToSTR(WidthCrit)
                                        TempSng = Calc_PipeAreaChange_K(TempLOSSTYPE, K, WidthCrit) / WidthCrit ^ 2
                                        LineLossValue = TempSng * Multiplier
                                        LineString = LineString & vbTab & Format(TempSng, "###0.00")
                                        LineString = LineString & vbTab & ToSTR(Multiplier)
                                        LineString = LineString & vbTab & Format(LineLossValue, "###0.00")

                                End Select

                                Total = Total + LineLossValue
                                ' Area-change rows have value 0, since they do not point to a
                                ' library item.
                                .AFTListAdd("    " & LineString, 0)

                            Case 800
                                If .AFTList.Count > 0 Then .AFTListAdd("", -1)    'add blank line
                                .AFTListAdd(ToUpperAFT(COMPDATA.AddLossMgr.GetAddLossCatText(LossCategory, 800)))
                                ' The added K is placed after three tabs so it lines up with the
                                ' line-total column, and it goes straight into Total with no
                                ' multiplier.
                                LineString = "Added K value" & vbTab & vbTab & vbTab & Format(K, "###0.00")
                                Total = Total + K
                                .AFTListAdd("    " & LineString, 0)

                        End Select
                    End If
                End With            'with List Box
            End If

        Loop Until TempLOSSTYPE < 0

        LST_Summary.BindEnd()
        ' The total is shown with two decimals. Dynamic-K and flange items are not included, which
        ' the Darby label indicates when it applies.
        TXT_TotalLosses.Text = Format(Total, "###0.00")
        LBL_PlusDynamicLosses.Visible = ShowDarby

        CheckAdditionalLossesOnTab()

    End Sub   'LoadAddLoss

    ''' <summary>
    '''     Loads the distinct pipe names to the name combobox.
    ''' </summary>
    Private Sub LoadComboNames()

        Dim I As Integer
        ' The Hashtable keeps each name once. It compares keys by their own string equality, which
        ' is case-sensitive and not affected by Option Compare Text.
        Dim NameTable As New Hashtable

        With CMB_Name
            .BindStart()
            For I = 1 To MaxPipeIndex
                ' A failure while reading one pipe is caught and ignored, so only that pipe's name
                ' is left out of the list.
                Try
                    If Not NameTable.Contains(PipeObj(I).Name) Then
                        NameTable.Add(PipeObj(I).Name, -1)
                        .AFTListAdd(PipeObj(I).Name, -1)
                    End If
                Catch ex As Exception
                End Try
            Next I
            .BindEnd()
            ' After loading, the combo selects the name of the pipe being edited.
            .AFTListSetSelectedItem(FormPipeObj.Name, True)
        End With

    End Sub   'LoadComboNames

    ''' <summary>
    '''     Loads the other pipes to the same as combobox.
    ''' </summary>
    Private Sub LoadOtherPipeNums()

        Dim PipeIndex As Integer, J As Integer, ParentIndex As Integer
        ' The array has MaxPipeIndex + 1 elements and is filled from index 1, matching the 1-based
        ' loop below.
        Dim PipeNums(MaxPipeIndex) As Integer

        If EXE_Mode Then On Error Resume Next

        Dim NumOther As Integer

        If MaxPipeIndex > 0 Then
            NumOther = 0
            ' Every pipe except the current one contributes its number. The numbers are then
            ' sorted and mapped back to array indexes, so the list runs in pipe-number order.
            ' Example: pipes numbered 7, 3 and 12, with 3 being edited, give the entries 7 then
            ' 12.
            For J = 1 To MaxPipeIndex
                If J <> CurrentPipeIndex Then
                    NumOther = NumOther + 1
                    PipeNums(NumOther) = PipeObj(J).Number
                End If
            Next J
        End If

        CommonSort.Sort_Integer_Array(PipeNums, NumOther)

        CMB_SameAs.BindStart()

        ' If the scenario has a parent for this pipe, a "Parent Pipe Data" entry comes first. Its
        ' value is the index returned by the scenario manager, not a PipeObj index.
        ParentIndex = COMPDATA.ScenarioMgr.FindParentArrayIndex(2, PipeObj(CurrentPipeIndex).Number)
        If ParentIndex > 0 Then
            With CMB_SameAs
                .AFTListAdd("Parent Pipe Data", ParentIndex)
            End With
        End If

        For J = 1 To NumOther
            PipeIndex = PipeIndexFromTag(PipeNums(J))
            With CMB_SameAs
                .AFTListAdd(PipeObj(PipeIndex).NumberAndName(False, 1, False), PipeIndex)
            End With
        Next J

        CMB_SameAs.BindEnd()
        ' No entry is preselected, so the user must choose a source pipe explicitly.
        CMB_SameAs.SelectedIndex = -1

    End Sub   'LoadOtherPipeNums

#End Region

End Class
