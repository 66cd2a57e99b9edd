' Builds and fills the pipe and junction display grids on the options form, paints their cells,
' and arranges the form and its parameter grids. GRD_Display_Setup creates two fixed rows and six
' columns. LoadIntoGrid_Display then adds one data row per pipe or junction in sorted number
' order, sizes the columns, hides the fixed rows and lines up the header checkboxes and search box
' with the check columns. A grid counts as the junction grid when its control name contains
' "Junction"; the junction load also rebuilds JCTTypes, which feeds the filter combo. Clicks go
' through CheckGrdChecks and then repaint, and the owner-draw handler colours each column and
' highlights a row's name when its column 0 box is checked. Load_ParamGrids holds LoadFlag at True
' while it rebuilds the result grids and then puts back the earlier value.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic


Partial Friend Class VisualOptionsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the shared column scheme that LoadIntoGrid_Display relies on: column 0 is the row
    ''' select box, column 1 the object's name text, and columns 2 to 5 are the Num, Name, Data and
    ''' Img check columns. Row 0 holds labels and row 1 holds the header check cells; both later
    ''' become hidden fixed rows.
    ''' </summary>
    Sub GRD_Display_Setup(ByVal GRD As C1FlexGridClassic)


        Dim I As Integer
        Dim hdr As String

        hdr = "Img"

        ' Both paths give the header "Img", so the junction name test leaves this header
        ' unchanged.
        If CType(GRD, System.Windows.Forms.Control).Name.Contains("Junction") Then
            hdr = "Img"
        End If

        With GRD
            .FixedRows = 2
            .FixedCols = 0
            .Rows = 2
            .Cols = 6

            I = 0

            .set_TextMatrix(I, 0, "")
            .set_TextMatrix(I, 5, hdr)
            .set_TextMatrix(I, 2, "Num")
            .set_TextMatrix(I, 3, "Name")
            .set_TextMatrix(I, 4, "Data")
            .set_TextMatrix(I, 1, "")


            ' Every header label uses a 7-point font in the form's own font family, so the labels
            ' fit the narrow check columns.
            .set_Cell(CellPropertySettings.flexcpFont, 0, 0, New Font(Me.Font.FontFamily.Name, 7))
            .set_Cell(CellPropertySettings.flexcpFont, 0, 5, New Font(Me.Font.FontFamily.Name, 7))
            .set_Cell(CellPropertySettings.flexcpFont, 0, 2, New Font(Me.Font.FontFamily.Name, 7))
            .set_Cell(CellPropertySettings.flexcpFont, 0, 3, New Font(Me.Font.FontFamily.Name, 7))
            .set_Cell(CellPropertySettings.flexcpFont, 0, 4, New Font(Me.Font.FontFamily.Name, 7))
            .set_Cell(CellPropertySettings.flexcpFont, 0, 1, New Font(Me.Font.FontFamily.Name, 7))


            I = 1

            ' Only the four display columns get a check in row 1, not column 0.
            .set_Cell(CellPropertySettings.flexcpChecked, I, 5, CellCheckedSettings.flexUnchecked)
            .set_Cell(CellPropertySettings.flexcpChecked, I, 2, CellCheckedSettings.flexUnchecked)
            .set_Cell(CellPropertySettings.flexcpChecked, I, 3, CellCheckedSettings.flexUnchecked)
            .set_Cell(CellPropertySettings.flexcpChecked, I, 4, CellCheckedSettings.flexUnchecked)

            .set_Cell(CellPropertySettings.flexcpPictureAlignment, I, 0, PictureAlignmentSettings.flexPicAlignCenterCenter)
            .set_Cell(CellPropertySettings.flexcpPictureAlignment, I, 5, PictureAlignmentSettings.flexPicAlignCenterCenter)
            .set_Cell(CellPropertySettings.flexcpPictureAlignment, I, 2, PictureAlignmentSettings.flexPicAlignCenterCenter)
            .set_Cell(CellPropertySettings.flexcpPictureAlignment, I, 3, PictureAlignmentSettings.flexPicAlignCenterCenter)
            .set_Cell(CellPropertySettings.flexcpPictureAlignment, I, 4, PictureAlignmentSettings.flexPicAlignCenterCenter)


            ' Column 1 is skipped so the name text keeps the grid's default alignment, while all
            ' other columns are centred.
            For I = 0 To 5
                If I <> 1 Then
                    .set_FixedAlignment(I, AlignmentSettings.flexAlignCenterCenter)
                    .set_ColAlignment(I, AlignmentSettings.flexAlignCenterCenter)
                End If
            Next I



        End With

    End Sub

    ''' <summary>
    ''' Needs GRD_Display_Setup to have run first, because it writes into the same six columns and
    ''' puts data rows below the two fixed rows. Afterwards each data row's RowData holds the index
    ''' of its pipe or junction in PipeObj or JctObj.
    ''' </summary>
    Friend Sub LoadIntoGrid_Display(ByVal grd As C1FlexGridClassic)

        Dim I As Integer
        Dim Name As String


        Dim FilterObjType As JunctionTypeEnum
        Dim selType As String


        Dim Count As Integer
        Dim IsJct As Boolean

        Dim TempSortOrderArr() As Integer
        Dim index As Integer

        Count = MaxPipeIndex
        IsJct = False
        If CType(grd, System.Windows.Forms.Control).Name.Contains("Junction") Then
            Count = MaxJctIndex
            IsJct = True
            ' Cleared here so a reload only offers the junction types that exist now.
            JCTTypes.Clear()
        End If

        If Count > 0 Then
            ' The array is indexed from 1 to Count to match the object arrays, so slot 0 is not
            ' filled.
            ReDim TempSortOrderArr(Count)
            For index = 1 To Count
                If IsJct Then
                    TempSortOrderArr(index) = JctObj(index).Number
                Else
                    TempSortOrderArr(index) = PipeObj(index).Number
                End If
            Next index
        End If
        ' Rows follow the order Sort_Integer_Array leaves the numbers in. For example, if it
        ' yields 10, 20, 30, then the first data row shows the object whose Number is 10.
        Sort_Integer_Array(TempSortOrderArr, Count)

        With grd

            .Rows = Count + 2   'Add two to account for the fixed lines

            For I = 1 To Count

                If IsJct Then

                    ' Converts the sorted Number back into an array index, because rows are
                    ' ordered by number but RowData and later lookups need the index.
                    index = JctIndexFromTag(TempSortOrderArr(I))

                    With JctObj(index)
                        Name = .NumberAndName(True, 1, False)
                        FilterObjType = CType(JctObj(index).JctType, JunctionTypeEnum)
                        selType = JunctionTypeText(FilterObjType)
                        ' Each distinct type text is added only once, however many junctions share
                        ' it. The key is the display text and the value is the enum.
                        If JCTTypes.ContainsKey(selType) = False Then
                            JCTTypes.Add(selType, FilterObjType)
                        End If
                    End With
                Else
                    index = PipeIndexFromTag(TempSortOrderArr(I))
                    With PipeObj(index)
                        Name = .NumberAndName(True, 1, False)               'flags

                    End With
                End If

                ' Stores the array index, not the Number, so other code can go straight from a row
                ' to its object.
                .set_RowData(I + 1, index)

                ' New rows start with the select box cleared and every display check set, so each
                ' item begins unselected with all its label parts shown.
                .set_Cell(CellPropertySettings.flexcpChecked, I + 1, 0, CellCheckedSettings.flexUnchecked)
                .set_Cell(CellPropertySettings.flexcpChecked, I + 1, 5, CellCheckedSettings.flexChecked)
                .set_Cell(CellPropertySettings.flexcpChecked, I + 1, 2, CellCheckedSettings.flexChecked)
                .set_Cell(CellPropertySettings.flexcpChecked, I + 1, 3, CellCheckedSettings.flexChecked)
                .set_Cell(CellPropertySettings.flexcpChecked, I + 1, 4, CellCheckedSettings.flexChecked)

                .set_Cell(CellPropertySettings.flexcpText, I + 1, 1, Name)

                .set_Cell(CellPropertySettings.flexcpPictureAlignment, I + 1, 0, PictureAlignmentSettings.flexPicAlignCenterCenter)
                ' The Img column's picture is left-aligned; the other check columns stay centred.
                .set_Cell(CellPropertySettings.flexcpPictureAlignment, I + 1, 5, PictureAlignmentSettings.flexPicAlignLeftCenter)
                .set_Cell(CellPropertySettings.flexcpPictureAlignment, I + 1, 2, PictureAlignmentSettings.flexPicAlignCenterCenter)
                .set_Cell(CellPropertySettings.flexcpPictureAlignment, I + 1, 3, PictureAlignmentSettings.flexPicAlignCenterCenter)
                .set_Cell(CellPropertySettings.flexcpPictureAlignment, I + 1, 4, PictureAlignmentSettings.flexPicAlignCenterCenter)


            Next I
            .AutoSizeRows(0, 6, .Rows, .Cols, 2, AutoSizeFlags.None)

            .AutoSizeMode = AutoSizeSettings.flexAutoSizeColWidth
            ' Autosizes every column first, then fixes the five check columns at chkwidth. Column
            ' 1 gets what is left: with a grid 300 wide and chkwidth 20 it becomes 300 - 20 - 100
            ' = 180.
            .AutoSize(0, .Cols, False, 0)
            .set_ColWidth(0, chkwidth)
            .set_ColWidth(5, chkwidth)
            .set_ColWidth(2, chkwidth)
            .set_ColWidth(3, chkwidth)
            .set_ColWidth(4, chkwidth)
            .VisualStyle = VisualStyle.Custom
            grd.ColumnCollection(0).AllowEditing = True


            .set_ColWidth(1, CType(grd, System.Windows.Forms.Control).Width - 20 - 5 * chkwidth)
            ' The labels and header checks are hidden in the grid because the separate checkboxes
            ' placed below stand in for them. Those checkboxes are still positioned from row 1's
            ' column lefts.
            .set_RowHidden(0, True)
            .set_RowHidden(1, True)

        End With
        If IsJct Then


            ' Each checkbox sits 2 pixels inside its column's left edge, offset by the grid's Left
            ' so it lines up horizontally with that column.
            chkJctIcon.Left = CType(CType(grd, System.Windows.Forms.Control).Left + grd.get_Cell(CellPropertySettings.flexcpLeft, 1, 5) + 2, Integer)
            chkJctNum.Left = CType(CType(grd, System.Windows.Forms.Control).Left + grd.get_Cell(CellPropertySettings.flexcpLeft, 1, 2) + 2, Integer)
            chkJctName.Left = CType(CType(grd, System.Windows.Forms.Control).Left + grd.get_Cell(CellPropertySettings.flexcpLeft, 1, 3) + 2, Integer)
            chkJctData.Left = CType(CType(grd, System.Windows.Forms.Control).Left + grd.get_Cell(CellPropertySettings.flexcpLeft, 1, 4) + 2, Integer)

            ' Each checkbox stretches to the right edge of its parent, so its caption is not
            ' clipped.
            chkJctIcon.Width = chkJctIcon.Parent.Width - chkJctIcon.Left
            chkJctNum.Width = chkJctNum.Parent.Width - chkJctNum.Left
            chkJctName.Width = chkJctName.Parent.Width - chkJctName.Left
            chkJctData.Width = chkJctData.Parent.Width - chkJctData.Left

            ' The search box runs from chkwidth to two chkwidths before the Num checkbox. If
            ' chkJctNum.Left is 200 and chkwidth is 20, it spans 20 to 180.
            txtSearchJ.Left = chkwidth
            txtSearchJ.Width = chkJctNum.Left - chkwidth * 2

            BTN_WorkSpcJct.Left = txtSearchJ.Left
            BTN_WorkSpcJct.Width = txtSearchJ.Width

            ' The combo is refilled from the types gathered in the row loop, and SelectedIndex -1
            ' leaves no type chosen.
            txtSearchJ.ComboBox1.Items.Clear()
            For Each selType In JCTTypes.Keys
                'Load types into Combo
                txtSearchJ.ComboBox1.Items.Add(selType)
            Next

            txtSearchJ.ComboBox1.SelectedIndex = -1
            txtSearchJ.RENVEVIATextBoxSearch1.RENVEVIAEmptyText = "<Filter Junctions>"

        Else

            chkPipeLine.Left = CType(CType(grd, System.Windows.Forms.Control).Left + grd.get_Cell(CellPropertySettings.flexcpLeft, 1, 5) + 2, Integer)
            ChkPipeNum.Left = CType(CType(grd, System.Windows.Forms.Control).Left + grd.get_Cell(CellPropertySettings.flexcpLeft, 1, 2) + 2, Integer)
            chkPipeName.Left = CType(CType(grd, System.Windows.Forms.Control).Left + grd.get_Cell(CellPropertySettings.flexcpLeft, 1, 3) + 2, Integer)
            chkPipeData.Left = CType(CType(grd, System.Windows.Forms.Control).Left + grd.get_Cell(CellPropertySettings.flexcpLeft, 1, 4) + 2, Integer)

            chkPipeLine.Width = chkPipeLine.Parent.Width - chkPipeLine.Left
            ChkPipeNum.Width = ChkPipeNum.Parent.Width - ChkPipeNum.Left
            chkPipeName.Width = chkPipeName.Parent.Width - chkPipeName.Left
            chkPipeData.Width = chkPipeData.Parent.Width - chkPipeData.Left


            txtSearchP.Left = chkwidth
            txtSearchP.Width = ChkPipeNum.Left - chkwidth * 2


            txtSearchP.RENVEVIAEmptyText = "<Filter Pipes>"

            BTN_WorkSpcPipe.Left = txtSearchP.Left
            BTN_WorkSpcPipe.Width = txtSearchP.Width

        End If

    End Sub

    ''' <summary>
    ''' One handler serves both grids. After CheckGrdChecks processes the click, Invalidate forces a
    ''' repaint so column 1's highlight follows any change in column 0's check.
    ''' </summary>
    Private Sub GRD_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_DisplayPipes.MouseClick, GRD_DisplayJunctions.MouseClick

        Dim GRD As C1FlexGridClassic
        GRD = CType(sender, C1FlexGridClassic)
        Call CheckGrdChecks(CType(GRD, C1FlexGridClassic))
        GRD.Invalidate()
    End Sub

    ''' <summary>
    ''' Both grids send their cell painting to DrawCell_GRD_Display.
    ''' </summary>
    Private Sub GRD_DisplayPipes_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles GRD_DisplayPipes.OwnerDrawCell

        Dim GRD As C1FlexGridClassic
        GRD = CType(sender, C1FlexGridClassic)
        DrawCell_GRD_Display(CType(GRD, C1FlexGridClassic), e)
    End Sub

    Private Sub GRD_DisplayJunctions_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles GRD_DisplayJunctions.OwnerDrawCell

        Dim GRD As C1FlexGridClassic
        GRD = CType(sender, C1FlexGridClassic)
        DrawCell_GRD_Display(CType(GRD, C1FlexGridClassic), e)


    End Sub

    ''' <summary>
    ''' Paints every display grid cell. Columns 0 and 2 to 5 are filled with their own brush before
    ''' the grid draws border and content on top. Column 1 draws its text itself: it uses the
    ''' highlight brushes when that row's column 0 box is checked, otherwise black on white.
    ''' </summary>
    Sub DrawCell_GRD_Display(ByVal grd As C1FlexGridClassic, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs)

        ' When the grid is only measuring, such as during autosizing, nothing is painted.
        If e.Measuring Then
            Exit Sub
        End If
        Try

            Dim G As System.Drawing.Graphics = e.Graphics
            With e
                ' The StringFormat centres column 1's text vertically within its cell.
                Using sf As New StringFormat
                sf.LineAlignment = StringAlignment.Center
                Select Case .Col
                    Case 5
                        G.FillRectangle(brIcon, .Bounds)
                        .DrawCell(DrawCellFlags.Border)
                        .DrawCell(DrawCellFlags.Content)

                    Case 3
                        G.FillRectangle(brName, .Bounds)
                        .DrawCell(DrawCellFlags.Border)
                        .DrawCell(DrawCellFlags.Content)

                    Case 2
                        G.FillRectangle(brNum, .Bounds)
                        .DrawCell(DrawCellFlags.Border)
                        .DrawCell(DrawCellFlags.Content)

                    Case 4
                        G.FillRectangle(brData, .Bounds)
                        .DrawCell(DrawCellFlags.Border)
                        .DrawCell(DrawCellFlags.Content)

                    Case 0
                        G.FillRectangle(brSelect, .Bounds)
                        .DrawCell(DrawCellFlags.Border)
                        .DrawCell(DrawCellFlags.Content)

                    Case 1
                        ' The name's highlight follows the same row's column 0 check, which is why
                        ' a click triggers a full repaint.
                        If grd.GetCellCheck(e.Row, 0) = CheckEnum.Checked Then
                            G.FillRectangle(brHiLite, .Bounds)


                            .DrawCell(DrawCellFlags.Border)
                            G.DrawString(.Text, .Style.Font, brHiLiteText, CType(.Bounds, System.Drawing.RectangleF), sf)
                        Else
                            G.FillRectangle(Brushes.White, .Bounds)


                            .DrawCell(DrawCellFlags.Border)
                            G.DrawString(.Text, .Style.Font, Brushes.Black, CType(.Bounds, System.Drawing.RectangleF), sf)
                        End If

                End Select
                End Using
            End With

        Catch ex As System.Exception
        End Try

    End Sub

    ''' <summary>
    ''' Puts the form into a read-only layout. It hides and disables Show, renames Cancel to Close,
    ''' shows the read-only label, hides the user-default buttons, narrows the mode frame and moves
    ''' the Default Location and Help buttons 20 pixels right.
    ''' </summary>
    Sub ArrangeForm()

        SetFormStyles(Me, 0)

        With BTN_Show
            .Enabled = False
            .Visible = False
        End With

        BTN_Cancel.Text = "Close"
        LBL_ReadOnly.Visible = True
        ' BTN_UserDefault is moved to BTN_RecallOptions's position before it is hidden.
        BTN_UserDefault.Top = BTN_RecallOptions.Top
        BTN_UserDefault.Left = BTN_RecallOptions.Left

        OPT_InputOutput_TransientOutput.Visible = False
        OPT_InputOutput_Animate.Visible = False

        FRM_InputOutputMode.Width = 180

        BTN_UserDefault.Visible = False
        BTN_SetAsDefault.Visible = False
        BTN_RecallOptions.Visible = True

        OPT_InputOutput_Output.Text = "Output"
        OPT_InputOutput_Output.AutoSize = True

        BTN_DefaultLocation.Left += 20
        BTN_Help.Left += 20

    End Sub


    ''' <summary>
    ''' Builds a flag value from the first four characters of TempString. Each "X" calls PutBit with
    ''' a fixed second argument: characters 0 to 3 map to 1, 2, 4 and 5, and 3 is never used. For
    ''' example, "X-X-" makes calls with 1 and 4. The string must have at least four characters, or
    ''' Chars throws.
    ''' </summary>
    Private Function GetShowValue(ByRef TempString As String) As Integer
        Dim temp As Integer

        ' Starts from 0, so characters other than "X" leave their bits clear.
        GetShowValue = 0

        For temp = 0 To 3
            If TempString.Chars(temp) = "X" Then
                If temp = 0 Then PutBit(1, 1, GetShowValue)
                If temp = 1 Then PutBit(1, 2, GetShowValue)
                If temp = 2 Then PutBit(1, 4, GetShowValue)
                If temp = 3 Then PutBit(1, 5, GetShowValue)
            End If
        Next temp



    End Function

    Private Sub Load_ParamGrids()
        'Loads the ParamGrids based on the current input or output mode

        If EXE_Mode = True Then On Error Resume Next

        Dim savLoadFlag As Boolean
        Dim pmpSmryCaption As String
        Dim tankSmryCaption As String

        ' The earlier LoadFlag is saved and put back at the end instead of being set to False, so
        ' a caller that already set it keeps its state.
        savLoadFlag = LoadFlag
        LoadFlag = True
        LVW_OutParamDescription.Items.Clear()


        ' Both result grids and the stored mouse row and column positions are reset before any
        ' group is loaded, so positions from the old content are not reused.
        Initialize_GRD_Results(GRD_PipeResults)
        Initialize_GRD_Results(GRD_JctResults)

        MouseRow_JctResults = 0
        MouseCol_JctResults = 0
        MouseRow_PipeResults = 0
        MouseCol_PipeResults = 0

        ' Each reload goes back to showing all pipe and junction results.
        OPT_ShowAllJctResults.Checked = True
        OPT_ShowAllPipeResults.Checked = True

        pmpSmryCaption = "Compressor/Fan"

        tankSmryCaption = "Tank"

        ' Input mode loads input groups from the parameter objects. Output mode with output
        ' control loads only the parameters OutputData uses, in its display order. Other output
        ' mode loads every parameter with fixed counts. SSLEnabled and ANSEnabled add the slurry,
        ' sizing and design-requirement groups.
        If OPT_InputOutput_Input.Checked Then

            LoadParamGridGroupFromParamObject("Pipe Input", OutputParamGroupEnum.paramGroupPipe, 172, PipeOutputParams, True, True)
            LoadParamGridGroupFromParamObject("Junction Input", OutputParamGroupEnum.paramGroupJct, 66, JctOutputParams, True, False)
        ElseIf OPT_InputOutput_Output.Checked Then

            If OPT_FilterParams_OutputControl.Checked Then


                LoadParamGridGroupFromOutputDataObject("Pipe Output", OutputParamGroupEnum.paramGroupPipe, OutputData.NumPipeParamsUsed, OutputData.DisplayOrderPipe, PipeOutputParams, True)

                If SSLEnabled Then LoadParamGridGroupFromOutputDataObject("Pipe Slurry Output", OutputParamGroupEnum.paramGroupSlurry, OutputData.NumSlurryParamsUsed, OutputData.DisplayOrderSlurry, SlurryOutputParams, True)
                If ANSEnabled Then
                    LoadParamGridGroupFromOutputDataObject("Pipe Sizing Output", OutputParamGroupEnum.paramGroupPipeSizing, OutputData.NumPipeOptParamsUsed, OutputData.DisplayOrderPipeOpt, PipeOptOutputParams, True)
                    LoadPipeDesignRequirementsIntoParamGrid()
                End If

                ' Junction output selections are cleared before the junction groups are loaded
                ' from OutputData in this branch.
                OUTPUT.ClearOutParamSelected(objtypesEnum.objtypeJct)

                LoadParamGridGroupFromOutputDataObject("Common Junction Output", OutputParamGroupEnum.paramGroupJct, OutputData.NumJctParamsUsed, OutputData.DisplayOrderJct, JctOutputParams, False)
                If ANSEnabled Then LoadJunctionDesignRequirementsIntoParamGrid(DesignRequirementTypeEnum.DesReqsJcts)
                LoadParamGridGroupFromOutputDataObject(pmpSmryCaption & " Summary Output", OutputParamGroupEnum.paramGroupPmpSmry, OutputData.NumPumpSumParamsUsed, OutputData.DisplayOrderPumpSum, PumpSumOutputParams, False)
                If ANSEnabled Then LoadJunctionDesignRequirementsIntoParamGrid(DesignRequirementTypeEnum.DesReqsPmps)
                LoadParamGridGroupFromOutputDataObject("Valve Summary Output", OutputParamGroupEnum.paramGroupValveSmry, OutputData.NumValveSumParamsUsed, OutputData.DisplayOrderValveSum, ValveSumOutputParams, False)
                If ANSEnabled Then LoadJunctionDesignRequirementsIntoParamGrid(DesignRequirementTypeEnum.DesReqsValves)
                LoadParamGridGroupFromOutputDataObject("Heat Exchanger Summary Output", OutputParamGroupEnum.paramGroupHexSmry, OutputData.NumHexSumParamsUsed, OutputData.DisplayOrderHexSum, HexSumOutputParams, False)
                LoadParamGridGroupFromOutputDataObject(tankSmryCaption & " Summary Output", OutputParamGroupEnum.paramGroupTankSmry, OutputData.NumTankSumParamsUsed, OutputData.DisplayOrderTankSum, TankSumOutputParams, False)

            Else

                LoadParamGridGroupFromParamObject("Pipe Parameters", OutputParamGroupEnum.paramGroupPipe, 172, PipeOutputParams, False, True)
                If SSLEnabled Then LoadParamGridGroupFromParamObject("Pipe Slurry Parameters", OutputParamGroupEnum.paramGroupSlurry, 52, SlurryOutputParams, False, True)
                If ANSEnabled Then
                    LoadParamGridGroupFromParamObject("Pipe Sizing Parameters", OutputParamGroupEnum.paramGroupPipeSizing, 19, PipeOptOutputParams, False, True)

                    LoadPipeDesignRequirementsIntoParamGrid()
                End If

                LoadParamGridGroupFromParamObject("Common Junction Parameters", OutputParamGroupEnum.paramGroupJct, 66, JctOutputParams, False, False)
                If ANSEnabled Then LoadJunctionDesignRequirementsIntoParamGrid(DesignRequirementTypeEnum.DesReqsJcts)
                LoadParamGridGroupFromParamObject(pmpSmryCaption & " Summary Parameters", OutputParamGroupEnum.paramGroupPmpSmry, 47, PumpSumOutputParams, False, False)
                If ANSEnabled Then LoadJunctionDesignRequirementsIntoParamGrid(DesignRequirementTypeEnum.DesReqsPmps)
                LoadParamGridGroupFromParamObject("Valve Summary Parameters", OutputParamGroupEnum.paramGroupValveSmry, 24, ValveSumOutputParams, False, False)
                If ANSEnabled Then LoadJunctionDesignRequirementsIntoParamGrid(DesignRequirementTypeEnum.DesReqsValves)
                LoadParamGridGroupFromParamObject("Heat Exchanger Summary Parameters", OutputParamGroupEnum.paramGroupHexSmry, 22, HexSumOutputParams, False, False)
                LoadParamGridGroupFromParamObject(tankSmryCaption & " Summary Parameters", OutputParamGroupEnum.paramGroupTankSmry, 14, TankSumOutputParams, False, False)

            End If

        End If

        ' After the groups are loaded, both grids are sized and their first column is set to 55.
        SizeGridGeneric(GRD_PipeResults, 10, 0, False, False)
        GRD_PipeResults.set_ColWidth(0, 55)
        SizeGridGeneric(GRD_JctResults, 10, 0, False, False)
        GRD_JctResults.set_ColWidth(0, 55)

        ' Restores the value saved on entry.
        LoadFlag = savLoadFlag

    End Sub

End Class
