' Handlers on this part of the output preferences form manage a grid of scenario colours and the
' list of output parameters shown for one output type. In GRD_ScenarioColors, row 0 is the header
' and each later row is one scenario. RowData holds the scenario ID, and column 1 keeps its colour
' twice, as cell data and as back colour, and every writer below sets both.
' BTN_SelectScenarios_Click syncs the rows with ScenarioMgr's selection, collects the kept colours
' by row number and hands them to DetermineAutoColors. DetermineAutoColors fills any missing rows
' through PickARandomColor and writes every colour back into column 1. The remaining handlers
' clear parameter lists, spread one unit across a unit family, and keep dependent controls and the
' title box in step with their checkboxes.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.CompilerServices

Partial Friend Class OutputPreferenceForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

#Region "smart property information"
#End Region

#Region "Debugging information"
#End Region

#Region "Working variables"
#End Region

    ''' <summary>
    ''' Lets the user replace the colour of the selected scenario row through the shared colour
    ''' dialog on FORMMDI. It changes the grid only when the dialog is not cancelled.
    ''' </summary>
    Private Sub BTN_ChangeColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeColor.Click
        Dim TempColor As Color
        Dim I As System.Windows.Forms.DialogResult

        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        ' Row 0 is the header, so a row of 0 or less means no scenario row is chosen. The click is
        ' also rejected when TopCoord is less than the header's height. Both tests are always
        ' evaluated, because Or does not short-circuit.
        If GRD_ScenarioColors.Row <= 0 Or TopCoord < GRD_ScenarioColors.RowHeight(0) Then
            ShowMessage("No scenario selected yet. Please click on a color to select it.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        TempColor = Color.White

        With FORMMDI.CMDialogColor
            ' The dialog opens on the back colour of whichever column is current. The column is
            ' forced to 1 only after the dialog closes.
            .Color = CType(GRD_ScenarioColors.Cell(CellPropertySettings.flexcpBackColor, GRD_ScenarioColors.Row, GRD_ScenarioColors.Col), Color)
            .FullOpen = True

            'Show the color box
            I = .ShowDialog
            ' On Cancel the jump skips every grid write, so the White placed in TempColor is never
            ' applied.
            If I = System.Windows.Forms.DialogResult.Cancel Then GoTo Exit_BTN_Change_Color
            TempColor = .Color
        End With


        With GRD_ScenarioColors
            ' Column 1 is forced so the colour lands in the colour cell even when the user clicked
            ' the name column. The data copy matters because BTN_SelectScenarios_Click reads
            ' colours from flexcpData, not from the back colour.
            .Col = 1
            .CellBackColor = TempColor
            .Cell(CellPropertySettings.flexcpData, .Row, .Col, .Row, .Col) = TempColor
            ' With highlighting off, the selected cell shows its real back colour instead of the
            ' selection highlight.
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        End With
Exit_BTN_Change_Color:
        Exit Sub
    End Sub


    ''' <summary>
    ''' After a Yes, empties the shown-parameter list of the current WorkingOutputType only. For an
    ''' output type missing from the Select Case, OutputData is left as it was but the grid is still
    ''' cleared.
    ''' </summary>
    Private Sub BTN_ClearAllOutputParams_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearAllOutputParams.Click
        Dim Clicked As System.Windows.Forms.DialogResult

        ' In EXE mode a failing statement is skipped and the handler carries on.
        If EXE_Mode = True Then On Error Resume Next

        Clicked = ShowMessage("Are you sure you want to remove all output parameters?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
        If Clicked = System.Windows.Forms.DialogResult.Yes Then
            'Remove the params
            Select Case WorkingOutputType
                ' Each case sets its used-count to 0 and ReDims its display-order array to (1)
                ' without Preserve. This drops the old order and leaves elements 0 and 1 at their
                ' default value.
                Case objtypesEnum.objtypePipe
                    OutputData.NumPipeParamsUsed = 0
                    ReDim OutputData.DisplayOrderPipe(1)
                Case objtypesEnum.objtypePipeTransient
                    OutputData.NumPipeTransParamsUsed = 0
                    ReDim OutputData.DisplayOrderPipeTrans(1)
                Case objtypesEnum.objtypePipeHTOutput
                    OutputData.NumPipeHTParamsUsed = 0
                    ReDim OutputData.DisplayOrderPipeHT(1)
                Case objtypesEnum.objtypeJct
                    OutputData.NumJctParamsUsed = 0
                    ReDim OutputData.DisplayOrderJct(1)
                Case objtypesEnum.objtypeJctTransient
                    OutputData.NumJctTransParamsUsed = 0
                    ReDim OutputData.DisplayOrderJctTrans(1)
                Case objtypesEnum.objtypePumpSummary
                    OutputData.NumPumpSumParamsUsed = 0
                    ReDim OutputData.DisplayOrderPumpSum(1)
                Case objtypesEnum.objtypePumpTransient
                    OutputData.NumPumpTransSumParamsUsed = 0
                    ReDim OutputData.DisplayOrderPumpTrans(1)
                Case objtypesEnum.objtypeValveSummary
                    OutputData.NumValveSumParamsUsed = 0
                    ReDim OutputData.DisplayOrderValveSum(1)
                Case objtypesEnum.objtypeValveTransient
                    OutputData.NumValveTransSumParamsUsed = 0
                    ReDim OutputData.DisplayOrderValveTrans(1)
                Case objtypesEnum.objtypeHexSummary
                    OutputData.NumHexSumParamsUsed = 0
                    ReDim OutputData.DisplayOrderHexSum(1)
                Case objtypesEnum.objtypeHexTransient
                    OutputData.NumHexTransSumParamsUsed = 0
                    ReDim OutputData.DisplayOrderHexTrans(1)
                Case objtypesEnum.objtypeTankSummary
                    OutputData.NumTankSumParamsUsed = 0
                    ReDim OutputData.DisplayOrderTankSum(1)
                Case objtypesEnum.objtypeTankTransient
                    OutputData.NumTankTransSumParamsUsed = 0
                    ReDim OutputData.DisplayOrderTankTrans(1)
                Case objtypesEnum.objtypePipeOptOutput
                    OutputData.NumPipeOptParamsUsed = 0
                    ReDim OutputData.DisplayOrderPipeOpt(1)
                Case objtypesEnum.objtypeCostReport
                    OutputData.NumCostReportParamsUsed = 0
                    ReDim OutputData.DisplayOrderCostReport(1)
                Case objtypesEnum.objtypeSlurryOutput
                    OutputData.NumSlurryParamsUsed = 0
                    ReDim OutputData.DisplayOrderSlurry(1)
                Case objtypesEnum.objtypeSlurryTransient
                    OutputData.NumSlurryTransParamsUsed = 0
                    ReDim OutputData.DisplayOrderSlurryTrans(1)
                Case objtypesEnum.objtypeForceSet
                    OutputData.NumForceSumParamsUsed = 0
                    ReDim OutputData.DisplayOrderForceSum(1)
            End Select

            ' One row leaves only the header, and a WorkingShownParamRow of 0 points at no
            ' parameter.
            GRD_OutputTypeParamsShown.Rows = 1
            WorkingShownParamRow = 0

        End If

    End Sub


    ''' <summary>
    ''' Takes the unit family ID from column 0's cell data and the unit text from column 2 of the
    ''' selected parameter row. It asks through GeneralOptionsForm whether to apply that unit to the
    ''' current output type or to all output types, then calls SetAllUnitsForFamily.
    ''' </summary>
    Private Sub BTN_MakeSameUnits_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_MakeSameUnits.Click
        Dim CurrentRow As Integer
        Dim MyOptionsForm As GeneralOptionsForm
        Dim Message As String
        Dim OptionClicked As Integer
        Dim UFamID As Integer
        Dim DefaultUnits As String
        Dim I As Integer

        'Debugging information
        If EXE_Mode = True Then On Error Resume Next

        If GRD_OutputTypeParamsShown.Row <= 0 Then
            ShowMessage("No parameters are selected.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        With GRD_OutputTypeParamsShown
            ' The row is saved first because Select(0, 0) moves the current row to the header. The
            ' row is then selected again across all columns so the whole row is highlighted.
            I = GRD_OutputTypeParamsShown.Row
            .Select(0, 0)
            .Select(I, 0, I, .Cols - 1)
        End With

        CurrentRow = GRD_OutputTypeParamsShown.Row
        UFamID = GRD_OutputTypeParamsShown.Cell(CellPropertySettings.flexcpData, CurrentRow, 0, CurrentRow, 0)

        ' Rows whose family ID is negative are ignored.
        If UFamID < 0 Then Exit Sub

        DefaultUnits = GRD_OutputTypeParamsShown.TextMatrix(CurrentRow, 2)
        ' A unit text that UnitsExist does not recognise ends the handler silently.
        If UnitsExist(DefaultUnits) = False Then Exit Sub


        MyOptionsForm = New GeneralOptionsForm
        With MyOptionsForm
            .Text = "Change Units"
            .ShowCancel = True
            .ShowRemember = False
            .ShowHelp = False

            Message = "This will change ALL parameters that use " & GetUnitFamilyName(UFamID) & " to be '" & DefaultUnits & "'."

            .LBL_GeneralOptions.Text = Message

            .NumOptions = 2
            .OPT_GeneralOptions_Option1.Text = "Change only the current output type"
            .OPT_GeneralOptions_Option2.Text = "Change all output types"
            .OPT_GeneralOptions_Option1.Checked = True

            .ArrangeForm(False)

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            .ShowDialog()

        End With


        ' OptChosen is read before Dispose releases the form.
        OptionClicked = MyOptionsForm.OptChosen
        MyOptionsForm.Dispose()

        ' OptChosen is 0 for the first option (the current output type only) and 1 for the
        ' second (all output types). Cancel leaves it at -1, which changes nothing.
        Select Case OptionClicked
            Case 1
                SetAllUnitsForFamily(UFamID, DefaultUnits, True)
            Case 0
                SetAllUnitsForFamily(UFamID, DefaultUnits, False)
        End Select

        ' Leaves CHK_DB unchecked after a unit change.
        If CHK_DB.CheckState = CheckState.Checked Then CHK_DB.CheckState = CheckState.Unchecked

    End Sub


    ''' <summary>
    ''' An empty dictionary makes DetermineAutoColors take its first branch and rebuild every
    ''' colour. Row 1 becomes white, and with exactly two scenarios row 2 gets the fixed HSL colour
    ''' 25/240/220, otherwise random colours. With only the header row, Rows - 1 is 0 and nothing
    ''' changes.
    ''' </summary>
    Private Sub BTN_ResetColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ResetColor.Click
        Dim Clicked As System.Windows.Forms.DialogResult
        Dim dctColorDictionary As Dictionary(Of Integer, Color)

        Clicked = ShowMessage("Are you sure you want to reset all scenario colors to automatic?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
        If Clicked = System.Windows.Forms.DialogResult.Yes Then
            dctColorDictionary = New Dictionary(Of Integer, Color)
            If GRD_ScenarioColors.Rows > 1 Then DetermineAutoColors(dctColorDictionary, GRD_ScenarioColors.Rows - 1)
        End If

    End Sub

    ''' <summary>
    ''' After a Yes, sets column 1 of every scenario row to white, both the back colour and the cell
    ''' data, so later reads of flexcpData agree with what is shown. The current row ends on the
    ''' last scenario row.
    ''' </summary>
    Private Sub BTN_ClearColors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ClearColors.Click
        Dim Clicked As System.Windows.Forms.DialogResult
        Dim Count As Integer

        Clicked = ShowMessage("Are you sure you want to reset all scenario colors to white?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
        If Clicked = System.Windows.Forms.DialogResult.Yes Then
            With GRD_ScenarioColors
                .Col = 1
                For Count = 1 To (.Rows - 1)
                    .Row = Count
                    .CellBackColor = Color.White

                    .Cell(CellPropertySettings.flexcpData, .Row, .Col, .Row, .Col) = Color.White
                    .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
                Next Count
            End With

        End If

    End Sub

    Private Sub BTN_SameAsParent_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SameAsParent.Click
        ' The menu item is disabled before cmParam opens. The menu opens at x 0 and y equal to the
        ' button's height, which puts it just below the button.
        m10CostReportParameters.Enabled = False
        cmParam.Show(CType(Sender, Control), 0, CType(Sender, Button).Height)
    End Sub


    ''' <summary>
    ''' Rebuilds the scenario grid from the selection made in SelectScenarioForm. Rows that stay
    ''' keep their colour, new scenarios are appended, dropped ones are removed, and
    ''' DetermineAutoColors then gives a colour to every row that has none.
    ''' </summary>
    Private Sub BTN_SelectScenarios_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectScenarios.Click
        Dim CurrentRow As Integer
        Dim SelectScenarioF As SelectScenarioForm
        Dim ScenID As Integer
        Dim SelectedScenarioID As Integer
        Dim SelectedScenario As Integer
        Dim ColorDictionary As New Dictionary(Of Integer, Color)
        Dim CompToDelete As Boolean
        Dim NewRowCount As Integer
        Dim NewColorDictionary As Dictionary(Of Integer, Color)
        Dim SourceKeyValuePair, ScenarioToBeDeleted As KeyValuePair(Of Integer, Color)

        'Debugging information
        If EXE_Mode = True Then On Error Resume Next

        ' ScenarioMgr's selected list is first reset to exactly the scenario IDs held in the
        ' grid's RowData.
        ScenarioMgr.ClearSelectedScenarios()

        With GRD_ScenarioColors
            For CurrentRow = 1 To (.Rows - 1)
                ScenarioMgr.AddToSelectedScenarios(CInt(.RowData(CurrentRow)))
            Next CurrentRow
        End With

        SelectScenarioF = New SelectScenarioForm
        SelectScenarioF.ShowDialog(Me)

        ' A cancelled dialog leaves the grid and its colours unchanged.
        If SelectScenarioF.DialogResult = Windows.Forms.DialogResult.Cancel Then
            SelectScenarioF.Dispose()
            Exit Sub
        End If
        SelectScenarioF.Dispose()

        With GRD_ScenarioColors
            For CurrentRow = 1 To (.Rows - 1)
                ' Column 0's cell data is reused as a keep flag. Every row is reset to 0 here, and
                ' rows that match a selected ID are set to 1 below.
                .Cell(CellPropertySettings.flexcpData, CurrentRow, 0, CurrentRow, 0) = 0
            Next CurrentRow

            For ScenID = 1 To ScenarioMgr.NumberOfSelectedScenarios
                SelectedScenarioID = ScenarioMgr.SelectedScenario(ScenID)
                SelectedScenario = 0
                For CurrentRow = 1 To (.Rows - 1)

                    If .RowData(CurrentRow) = SelectedScenarioID Then
                        .Cell(CellPropertySettings.flexcpData, CurrentRow, 0, CurrentRow, 0) = 1
                        ' Only rows that already existed put a colour in the dictionary, keyed by
                        ' their current row number. New rows get no entry, so DetermineAutoColors
                        ' colours them.
                        ColorDictionary.Add(CurrentRow, CType(GRD_ScenarioColors.Cell(CellPropertySettings.flexcpData, CurrentRow, 1, CurrentRow, 1), Color))
                        SelectedScenario = CurrentRow
                        Exit For
                    End If
                Next CurrentRow
                If SelectedScenario = 0 Then
                    ' The two tabs give the new row its path in column 0 and empty cells after it.
                    ' The row is added at the bottom and flagged 1 so the deletion pass keeps it.
                    .AddItem(ScenarioMgr.Scenario(ScenarioMgr.SelectedScenario(ScenID)).FullPath & vbTab & vbTab)
                    .RowData(.Rows - 1) = ScenarioMgr.SelectedScenario(ScenID)
                    .Cell(CellPropertySettings.flexcpData, .Rows - 1, 0, .Rows - 1, 0) = 1
                End If
            Next ScenID

            CompToDelete = False
            'Delete any scenarios that were deselected before clearing the dictionary
            For CurrentRow = (.Rows - 1) To 1 Step -1
                If .Cell(CellPropertySettings.flexcpData, CurrentRow, 0, CurrentRow, 0) = 0 Then
                    .RemoveItem(CurrentRow)
                    ColorDictionary.Remove(CurrentRow)
                    CompToDelete = True
                End If
            Next CurrentRow

            'Renumber the rows and re-add the colors
            If CompToDelete = True Then
                ' After deletions, the kept colours are re-keyed 1 to n in ascending order of
                ' their old row numbers, so the keys count up from the first row again.
                NewColorDictionary = New Dictionary(Of Integer, Color)
                ' Example: rows 1, 2 and 3 held colours A, B and C, row 2 was deselected and one
                ' scenario was added as row 4. Once row 2 is removed, {1:A, 3:C} becomes {1:A,
                ' 2:C}, matching the rows' new positions, and the added row is left without a key.
                NewRowCount = 0
                For Each SourceKeyValuePair In ColorDictionary.OrderBy(Function(p) p.Key)
                    NewRowCount = NewRowCount + 1
                    NewColorDictionary.Add(NewRowCount, SourceKeyValuePair.Value)
                Next SourceKeyValuePair

                ColorDictionary.Clear()

                ' The renumbered pairs are copied back into ColorDictionary, the dictionary passed
                ' to DetermineAutoColors.
                For Each ScenarioToBeDeleted In NewColorDictionary
                    ColorDictionary.Add(ScenarioToBeDeleted.Key, ScenarioToBeDeleted.Value)
                Next ScenarioToBeDeleted

                NewColorDictionary.Clear()
                NewColorDictionary = Nothing
            End If


            ' With no scenario selected, every row has already been removed, so nothing is
            ' coloured.
            If ScenarioMgr.NumberOfSelectedScenarios > 0 Then
                DetermineAutoColors(ColorDictionary, ScenarioMgr.NumberOfSelectedScenarios)
            End If

            .Select(0, 0)
        End With
        ' The grid is resized after rows have been added or removed.
        SizeMultiScenColorGrid()
    End Sub

    ''' <summary>
    ''' The keys of AutoColorDictionary are grid row numbers from 1, and the values are colours. An
    ''' empty dictionary is filled from scratch, one with fewer entries than NumScenariosSelected
    ''' only has its missing keys filled, and an equal count returns without touching the grid.
    ''' After filling, every entry, old and new, is written to column 1 as cell data and back
    ''' colour.
    ''' </summary>
    Private Sub DetermineAutoColors(ByVal AutoColorDictionary As Dictionary(Of Integer, Color), ByVal NumScenariosSelected As Integer)
        Dim AcceptableHueSpacing As Decimal = 38
        Dim AcceptableLuminosityOffset As Decimal = 33
        Dim AcceptableSaturationOffset As Decimal = 0
        Dim ScenNumber As Integer
        Dim ScenID As Integer
        ' Both Do While loops draw again as long as the candidate colour is already in the
        ' dictionary. Every added colour therefore differs from all colours present at that
        ' moment.
        Dim LastHSLColor As AFTHSLColor = CType(Color.FromArgb(255, 255, 255, 255), AFTHSLColor)
        Dim ScenarioColor As Color


        If AutoColorDictionary.Count = 0 Then
            If NumScenariosSelected = 2 Then
                ' Row 1 is always white when the colours are built from scratch.
                AutoColorDictionary.Add(1, Color.FromArgb(255, 255, 255, 255))
                LastHSLColor.Hue = 25
                LastHSLColor.Saturation = 240
                LastHSLColor.Luminosity = 220
                AutoColorDictionary.Add(2, CType(LastHSLColor, Color))
            Else
                AutoColorDictionary.Add(1, Color.FromArgb(255, 255, 255, 255))
                For ScenNumber = 2 To NumScenariosSelected
                    Do While AutoColorDictionary.ContainsValue(CType(LastHSLColor, Color))
                        ' Each new colour is picked against the previous row's colour. The values
                        ' 38, 33 and 0 go by position into PickARandomColor's HueOffset,
                        ' SaturationOffset and LuminosityOffset.
                        LastHSLColor = CType(PickARandomColor(AutoColorDictionary(ScenNumber - 1), AcceptableHueSpacing, AcceptableLuminosityOffset, AcceptableSaturationOffset), AFTHSLColor)
                    Loop
                    AutoColorDictionary.Add(ScenNumber, CType(LastHSLColor, Color))
                Next ScenNumber
            End If
        ElseIf AutoColorDictionary.Count <> NumScenariosSelected Then
            For ScenNumber = 1 To NumScenariosSelected
                ' Keys that already exist keep their colour and are only written back to the grid
                ' below.
                If AutoColorDictionary.ContainsKey(ScenNumber) Then
                    GoTo NextScenario
                End If

                Do While AutoColorDictionary.ContainsValue(CType(LastHSLColor, Color))
                    ' In the calls shown, the existing keys run from 1 to k. Each missing key n
                    ' therefore reads key n - 1, which is either already present or was just added
                    ' by this loop.
                    LastHSLColor = CType(PickARandomColor(AutoColorDictionary(ScenNumber - 1), AcceptableHueSpacing, AcceptableLuminosityOffset, AcceptableSaturationOffset), AFTHSLColor)
                Loop
                AutoColorDictionary.Add(ScenNumber, CType(LastHSLColor, Color))
NextScenario:
            Next ScenNumber
        Else
            Return
        End If


        For Each KeyValuePair As KeyValuePair(Of Integer, Color) In AutoColorDictionary
            ScenID = KeyValuePair.Key
            ScenarioColor = Color.White
            ScenarioColor = KeyValuePair.Value

            ' The grid row is the dictionary key itself, so every key must be a valid row in
            ' GRD_ScenarioColors.
            GRD_ScenarioColors.Cell(CellPropertySettings.flexcpData, ScenID, 1, ScenID, 1) = ScenarioColor
            GRD_ScenarioColors.Cell(CellPropertySettings.flexcpBackColor, ScenID, 1, ScenID, 1) = ScenarioColor
        Next KeyValuePair


    End Sub


    ''' <summary>
    ''' Builds a colour by drawing one random byte at a time from the cryptographic generator for
    ''' hue, saturation and luminosity in turn. Each byte is redrawn until it lies in range and is
    ''' at least the given offset away from LastColor's value, and the result is turned into RGB
    ''' through AFTHSLColor.
    ''' </summary>
    Private Function PickARandomColor(Optional ByVal LastColor As Color = Nothing, Optional ByVal HueOffset As Decimal = 0, Optional ByVal SaturationOffset As Decimal = 0, Optional ByVal LuminosityOffset As Decimal = 0) As System.Drawing.Color
        Dim LastHSLColor As New AFTHSLColor
        Dim NewHSLColor As New AFTHSLColor

        Dim RawString As String = Nothing
        Dim RGBString1 As String = Nothing
        Dim RGBString2 As String = Nothing
        Dim RGBString3 As String = Nothing
        Dim BracketIndexes() As Integer

        ReDim BracketIndexes(2)


        Dim RNGCryptoServer As System.Security.Cryptography.RNGCryptoServiceProvider
        Dim CryptoByteArray(0) As Byte

        RNGCryptoServer = New System.Security.Cryptography.RNGCryptoServiceProvider

        Dim HueValue As Double = 0
        Dim SaturationValue As Double = 0
        Dim LuminosityValue As Double = 0

        ' An omitted LastColor arrives as the empty Color and is replaced by opaque white.
        If LastColor = Nothing Then LastColor = Color.FromArgb(255, 255, 255, 255)
        LastHSLColor.SetRGB(LastColor.R, LastColor.G, LastColor.B)

        Do
            RNGCryptoServer.GetBytes(CryptoByteArray)
            HueValue = CryptoByteArray(0)
        Loop Until (HueValue < 150 Or HueValue > 200) And HueValue < 240 And Math.Abs(LastHSLColor.Hue - HueValue) >= CDbl(HueOffset)

        Do
            RNGCryptoServer.GetBytes(CryptoByteArray)
            SaturationValue = CryptoByteArray(0)
        Loop Until SaturationValue > 75 And SaturationValue < 240 And Math.Abs(LastHSLColor.Saturation - SaturationValue) >= CDbl(SaturationOffset)

        Do
            RNGCryptoServer.GetBytes(CryptoByteArray)
            LuminosityValue = CryptoByteArray(0)
        Loop Until LuminosityValue > 190 And LuminosityValue < 200 And Math.Abs(LastHSLColor.Luminosity - LuminosityValue) >= CDbl(LuminosityOffset)

        NewHSLColor = New AFTHSLColor(HueValue, SaturationValue, LuminosityValue)

        RawString = NewHSLColor.ToRGBString
        BracketIndexes(0) = RawString.IndexOf("R")
        BracketIndexes(1) = RawString.IndexOf("G")
        BracketIndexes(2) = RawString.IndexOf("B")

        ' The parsing expects each number to start three characters after its letter R, G or B,
        ' and the R and G numbers to end two characters before the next letter. B's number runs to
        ' the end of the string. Example: with R at index 0 and G at index 6, the red text is
        ' taken from indices 3 to 4.
        RGBString1 = RawString.Substring(BracketIndexes(0) + 3, (BracketIndexes(1) - 2) - (BracketIndexes(0) + 3) + 1)
        RGBString2 = RawString.Substring(BracketIndexes(1) + 3, (BracketIndexes(2) - 2) - (BracketIndexes(1) + 3) + 1)
        RGBString3 = RawString.Substring(BracketIndexes(2) + 3, RawString.Length - (BracketIndexes(2) + 3))

        ' Alpha is fixed at 255. CInt throws if a cut-out piece is not numeric.
        PickARandomColor = System.Drawing.Color.FromArgb(255, CInt(RGBString1), CInt(RGBString2), CInt(RGBString3))
        RNGCryptoServer.Dispose()

    End Function

    ''' <summary>
    ''' Resets the scenario grid to a single header row with the captions Scenario Ancestrial Name
    ''' and Color. The name header is centred, name cells are left-aligned, and the grid is then
    ''' resized.
    ''' </summary>
    Private Sub SetupScenarioColorGrid()
        'Debugging information
        If EXE_Mode = True Then On Error Resume Next

        With GRD_ScenarioColors
            .Clear()
            .Rows = 1
            'Set the column headings
            .Row = 0
            .Col = 0
            .Text = "Scenario Ancestrial Name"
            .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(0) = AlignmentSettings.flexAlignLeftBottom
            .Col = 1
            .Text = "Color"
            .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom

            .Select(0, 0)
        End With

        SizeMultiScenColorGrid()

    End Sub


    Private Sub CHK_LimitMessages_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_LimitMessages.CheckStateChanged
        ' The max-message controls are enabled for both Checked and Indeterminate and disabled
        ' only for Unchecked.
        If CHK_LimitMessages.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            LBL_MaxMessage.Enabled = False
            CMB_MaxMessages.Enabled = False
        Else
            LBL_MaxMessage.Enabled = True
            CMB_MaxMessages.Enabled = True
        End If
    End Sub

    Private Sub CHK_ShowDescriptions_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ShowDescriptions.CheckStateChanged
        ' The description panel shows only for Checked, so Indeterminate hides it.
        If CHK_ShowDescriptions.CheckState = System.Windows.Forms.CheckState.Checked Then
            PNL_Description.Visible = True
        Else
            PNL_Description.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Runs on every activation, recomputing DefaultTitle and resetting the title box only when it
    ''' is empty or still holds the default. A title the user changed is left alone.
    ''' </summary>
    Private Sub OutputPreferenceForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        DefaultTitle = GetDefaultTitle()

        With TXT_Title
            ' Under Option Compare Text this = is case-insensitive, so a title that differs from
            ' the default only in letter case or in surrounding spaces is treated as the default.
            If String.IsNullOrEmpty(.Text) = True OrElse .Text.Trim = DefaultTitle Then
                .Text = DefaultTitle
                ' All of the text is selected so that typing replaces the default title. Focus is
                ' only given when the box is both enabled and visible.
                .SelectionStart = 0
                .SelectionLength = .Text.Length
                If CBool(.Enabled And .Visible) = True Then .Focus()
            End If
        End With
    End Sub

End Class
