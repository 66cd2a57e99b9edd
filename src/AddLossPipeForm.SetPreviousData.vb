' Rebuilds the loss grids, area-change list and totals from the stored loss string, and keeps the
' totals and grid filters in step with the user. SetPreviousData asks
' COMPDATA.AddLossMgr.ParseLossString for one entry of mvarLossDataString at a time. Each fitting
' entry goes to the grid row tagged with its item number, area changes 1 to 4 go to
' LST_PipeLosses, and code 800 goes to TXT_AdditionalLoss, with fitting losses summed per category
' into mvarTotalCatK. When parsing ends it writes the category labels, totals the area-change list
' with CalcTotalKInList, and then shows SumAllCategoryK as the overall factor. The event handlers
' reload the summary, recompute the overall total when the additional loss text changes, and
' refilter a category grid when one of its source checkboxes changes, unless LoadFlag is set.
' Option Compare Text makes every string comparison here case-insensitive, including the row tag
' match.
Option Compare Text

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class AddLossPipeForm
    Inherits System.Windows.Forms.Form

#Region "METHODS - Related to AddLoss Other Events"

    ''' <summary>
    ''' Fills the dialog from mvarLossDataString until ParseLossString reports a negative category
    ''' number. It only adds to mvarTotalCatK and never resets it, so the category totals are right
    ''' only if that array holds nothing this call should not build on.
    ''' </summary>
    Private Sub SetPreviousData()

        Dim AddLossCatNum As Integer
        Dim AddLossCategory As CAddLoss.addlossCatEnum
        ' Starts at 1 and is never changed in this method, so moving through the string depends on
        ' ParseLossString updating it or keeping its own position; otherwise each pass would
        ' return the same entry.
        Dim AddLossLineNo As Integer = 1
        Dim AddLossItemNo As Integer
        Dim AddLossQuantity As Integer
        Dim AddLossTypeCount As Integer

        Dim InString_Renamed As String
        Dim RowNum As Integer

        ' Area changes 1 to 4 read this as an angle in degrees, and code 800 shows it in
        ' TXT_AdditionalLoss; fitting entries ignore it and take their K from the catalogue item.
        Dim CatKFactor As Single
        ' Area ratio, used only by area changes, where cases 3 and 4 also divide the K by its
        ' square.
        Dim ARFactor As Single
        Dim Additional_Loss As Single

        Dim Temp As Single
        Dim TempStr As String

        Dim GridPtr As C1FlexGridClassic
        Dim GridMatchStr As String
        Dim GridMatchRow As Integer

        ' The test sits at the bottom, so the body runs at least once, and the final parse that
        ' returns a negative number passes through the body doing nothing before the loop exits.
        Do 'UNTIL AddLossCatNum < 0

            ' Step 1 - Extract out the Area Loss/Add loss
            COMPDATA.AddLossMgr.ParseLossString(AddLossLineNo, mvarLossDataString, AddLossCategory, AddLossCatNum, AddLossQuantity, CatKFactor, ARFactor, AddLossItemNo)

            ' A negative category number marks the end of the string, so nothing is written for
            ' it.
            If AddLossCatNum > -1 Then

                ' Step 3 - Check which grid this apply to
                If AddLossCategory >= 1 Then

                    ' A category of 1 or more is a catalogue fitting shown in one of the seven
                    ' grids; anything lower goes to the Else branch, which selects by
                    ' AddLossCatNum instead.
                    Select Case AddLossCategory

                        'Check Valves
                        Case CAddLoss.addlossCatEnum.addlossCatChkValve

                            ' Each grid row stores "i" plus its catalogue item number in RowData,
                            ' so item 12 matches a row tagged "i12" (or "I12", since comparison is
                            ' textual); column 1 takes the quantity and column 2 the total K.
                            GridPtr = GRD_AddLoss_CheckValves
                            GridMatchRow = 0
                            GridMatchStr = "i" & ToSTR(AddLossItemNo)
                            ' The scan starts at row 1, passing over row 0, and does not stop at a
                            ' match, so if two rows share a tag both are filled and both add to
                            ' the total; GridMatchRow ends on the last match.
                            For RowNum = 1 To (GridPtr.Rows - 1)
                                If GridPtr.RowData(RowNum) = GridMatchStr Then
                                    GridMatchRow = RowNum

                                    GridPtr.TextMatrix(RowNum, 1) = ToSTR(AddLossQuantity)

                                    ' A dynamic K item has no fixed value here: the cell shows the
                                    ' special output text and its data is 0, so nothing is added
                                    ' to the category total.
                                    If COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).IsDynamicK Then
                                        GridPtr.TextMatrix(RowNum, 2) = COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                                        GridPtr.Cell(CellPropertySettings.flexcpData, RowNum, 2) = 0
                                    Else
                                        ' When the item's own category is flange, this branch is
                                        ' left before any K is computed; the row keeps the new
                                        ' quantity, but column 2 and mvarTotalCatK stay as they
                                        ' were.
                                        If COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).Category = CAddLoss.addlossCatEnum.addlossCatFlange Then
                                            GoTo NextRow
                                        End If
                                        ' Per-unit K from the item times the quantity: for
                                        ' example, a K of 0.35 and a quantity of 4 give 1.40,
                                        ' shown as "1.40", with the unrounded value kept in the
                                        ' cell data.
                                        Additional_Loss = COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).CalcLossForItem(-1, PipeDiameter, 0)
                                        Additional_Loss = Additional_Loss * AddLossQuantity
                                        GridPtr.TextMatrix(RowNum, 2) = Format(Additional_Loss, "###0.00")
                                        GridPtr.Cell(CellPropertySettings.flexcpData, RowNum, 2) = Additional_Loss
                                        ' The total is indexed by the category's enum value, and
                                        ' the label loop after parsing reads indexes 1 to 7, so
                                        ' each enum value must equal the index of its label.
                                        mvarTotalCatK(AddLossCategory) = mvarTotalCatK(AddLossCategory) + Additional_Loss
NextRow:
                                    End If
                                End If
                            Next RowNum

                            ' No row carried the item's tag, so the entry is not shown anywhere
                            ' and only WriteLog is called.
                            If GridMatchRow = 0 Then
                                WriteLog()
                            End If

                            GridPtr = Nothing

                        Case CAddLoss.addlossCatEnum.addlossCatElbow

                            ' Same steps as the check valve case, against the bends grid, whose
                            ' total the label loop reads at index 1.
                            GridPtr = GRD_AddLoss_Bends
                            GridMatchRow = 0
                            GridMatchStr = "i" & ToSTR(AddLossItemNo)
                            For RowNum = 1 To (GridPtr.Rows - 1)
                                If GridPtr.RowData(RowNum) = GridMatchStr Then

                                    GridMatchRow = RowNum
                                    GridPtr.TextMatrix(RowNum, 1) = ToSTR(AddLossQuantity)

                                    If COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).IsDynamicK Then
                                        GridPtr.TextMatrix(RowNum, 2) = COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                                        GridPtr.Cell(CellPropertySettings.flexcpData, RowNum, 2) = 0

                                    Else
                                        If COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).Category = CAddLoss.addlossCatEnum.addlossCatFlange Then
                                            GoTo NextRow2
                                        End If

                                        Additional_Loss = COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).CalcLossForItem(-1, PipeDiameter, 0)
                                        Additional_Loss = Additional_Loss * AddLossQuantity
                                        GridPtr.TextMatrix(RowNum, 2) = Format(Additional_Loss, "###0.00")
                                        GridPtr.Cell(CellPropertySettings.flexcpData, RowNum, 2) = Additional_Loss
                                        mvarTotalCatK(AddLossCategory) = mvarTotalCatK(AddLossCategory) + Additional_Loss
NextRow2:
                                    End If
                                End If
                            Next RowNum

                            If GridMatchRow = 0 Then
                                WriteLog()
                            End If

                            GridPtr = Nothing

                        Case CAddLoss.addlossCatEnum.addlossCatEntExit

                            ' Same steps, against the entrance and exit grid, whose total is shown
                            ' from index 5.
                            GridPtr = GRD_AddLoss_EntranceExits
                            GridMatchRow = 0
                            GridMatchStr = "i" & ToSTR(AddLossItemNo)
                            For RowNum = 1 To (GridPtr.Rows - 1)
                                If GridPtr.RowData(RowNum) = GridMatchStr Then

                                    GridMatchRow = RowNum
                                    GridPtr.TextMatrix(RowNum, 1) = ToSTR(AddLossQuantity)
                                    If COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).IsDynamicK Then
                                        GridPtr.TextMatrix(RowNum, 2) = COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                                        GridPtr.Cell(CellPropertySettings.flexcpData, RowNum, 2) = 0
                                    Else
                                        If COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).Category = CAddLoss.addlossCatEnum.addlossCatFlange Then
                                            GoTo NextRow3
                                        End If
                                        Additional_Loss = COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).CalcLossForItem(-1, PipeDiameter, 0)
                                        Additional_Loss = Additional_Loss * AddLossQuantity
                                        GridPtr.TextMatrix(RowNum, 2) = Format(Additional_Loss, "###0.00")
                                        GridPtr.Cell(CellPropertySettings.flexcpData, RowNum, 2) = Additional_Loss
                                        mvarTotalCatK(AddLossCategory) = mvarTotalCatK(AddLossCategory) + Additional_Loss
NextRow3:
                                    End If
                                End If
                            Next RowNum

                            If GridMatchRow = 0 Then
                                WriteLog()
                            End If

                            GridPtr = Nothing

                        Case CAddLoss.addlossCatEnum.addlossCatFlange

                            ' In this grid, any non-dynamic item whose own category is flange
                            ' takes the jump below, so it shows its quantity but gets no K and
                            ' adds nothing to the flange total.
                            GridPtr = GRD_AddLoss_Flanges
                            GridMatchRow = 0
                            GridMatchStr = "i" & ToSTR(AddLossItemNo)
                            For RowNum = 1 To (GridPtr.Rows - 1)
                                If GridPtr.RowData(RowNum) = GridMatchStr Then

                                    GridMatchRow = RowNum
                                    GridPtr.TextMatrix(RowNum, 1) = ToSTR(AddLossQuantity)
                                    If COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).IsDynamicK Then
                                        GridPtr.TextMatrix(RowNum, 2) = COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                                        GridPtr.Cell(CellPropertySettings.flexcpData, RowNum, 2) = 0
                                    Else
                                        If COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).Category = CAddLoss.addlossCatEnum.addlossCatFlange Then
                                            GoTo NextRow4
                                        End If
                                        Additional_Loss = COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).CalcLossForItem(-1, PipeDiameter, 0)
                                        Additional_Loss = Additional_Loss * AddLossQuantity
                                        GridPtr.TextMatrix(RowNum, 2) = Format(Additional_Loss, "###0.00")
                                        GridPtr.Cell(CellPropertySettings.flexcpData, RowNum, 2) = Additional_Loss
                                        mvarTotalCatK(AddLossCategory) = mvarTotalCatK(AddLossCategory) + Additional_Loss
NextRow4:
                                    End If
                                End If
                            Next RowNum

                            If GridMatchRow = 0 Then
                                WriteLog()
                            End If

                            GridPtr = Nothing


                        Case CAddLoss.addlossCatEnum.addlossCatOrifice

                            ' Same steps, against the orifice grid, whose total is shown from
                            ' index 4.
                            GridPtr = GRD_AddLoss_Orifices

                            GridMatchRow = 0
                            GridMatchStr = "i" & ToSTR(AddLossItemNo)
                            For RowNum = 1 To (GridPtr.Rows - 1)
                                If GridPtr.RowData(RowNum) = GridMatchStr Then

                                    GridMatchRow = RowNum
                                    GridPtr.TextMatrix(RowNum, 1) = ToSTR(AddLossQuantity)

                                    If COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).IsDynamicK Then
                                        GridPtr.TextMatrix(RowNum, 2) = COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                                        GridPtr.Cell(CellPropertySettings.flexcpData, RowNum, 2) = 0
                                    Else
                                        If COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).Category = CAddLoss.addlossCatEnum.addlossCatFlange Then
                                            GoTo NextRow5
                                        End If
                                        Additional_Loss = COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).CalcLossForItem(-1, PipeDiameter, 0)
                                        Additional_Loss = Additional_Loss * AddLossQuantity
                                        GridPtr.TextMatrix(RowNum, 2) = Format(Additional_Loss, "###0.00")
                                        GridPtr.Cell(CellPropertySettings.flexcpData, RowNum, 2) = Additional_Loss
                                        mvarTotalCatK(AddLossCategory) = mvarTotalCatK(AddLossCategory) + Additional_Loss
NextRow5:
                                    End If

                                End If

                            Next RowNum

                            If GridMatchRow = 0 Then
                                WriteLog()
                            End If
                            GridPtr = Nothing

                        Case CAddLoss.addlossCatEnum.addlossCatOther

                            ' Same steps, against the others grid, whose total is shown from index
                            ' 6.
                            GridPtr = GRD_AddLoss_Others

                            GridMatchRow = 0
                            GridMatchStr = "i" & ToSTR(AddLossItemNo)
                            For RowNum = 1 To (GridPtr.Rows - 1)
                                If GridPtr.RowData(RowNum) = GridMatchStr Then

                                    GridMatchRow = RowNum
                                    GridPtr.TextMatrix(RowNum, 1) = ToSTR(AddLossQuantity)

                                    If COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).IsDynamicK Then
                                        GridPtr.TextMatrix(RowNum, 2) = COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                                        GridPtr.Cell(CellPropertySettings.flexcpData, RowNum, 2) = 0
                                    Else
                                        If COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).Category = CAddLoss.addlossCatEnum.addlossCatFlange Then
                                            GoTo NextRow6
                                        End If

                                        Additional_Loss = COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).CalcLossForItem(-1, PipeDiameter, 0)
                                        Additional_Loss = Additional_Loss * AddLossQuantity

                                        GridPtr.TextMatrix(RowNum, 2) = Format(Additional_Loss, "###0.00")
                                        GridPtr.Cell(CellPropertySettings.flexcpData, RowNum, 2) = Additional_Loss
                                        mvarTotalCatK(AddLossCategory) = mvarTotalCatK(AddLossCategory) + Additional_Loss
NextRow6:
                                    End If

                                End If

                            Next RowNum

                            If GridMatchRow = 0 Then
                                WriteLog()
                            End If
                            GridPtr = Nothing

                        Case CAddLoss.addlossCatEnum.addlossCatValve

                            ' Same steps, against the valve grid, whose total is shown from index
                            ' 2.
                            GridPtr = GRD_AddLoss_Valves

                            GridMatchRow = 0
                            GridMatchStr = "i" & ToSTR(AddLossItemNo)
                            For RowNum = 1 To (GridPtr.Rows - 1)
                                If GridPtr.RowData(RowNum) = GridMatchStr Then

                                    GridMatchRow = RowNum
                                    GridPtr.TextMatrix(RowNum, 1) = ToSTR(AddLossQuantity)

                                    If COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).IsDynamicK Then
                                        GridPtr.TextMatrix(RowNum, 2) = COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False))
                                        GridPtr.Cell(CellPropertySettings.flexcpData, RowNum, 2) = 0
                                    Else
                                        If COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).Category = CAddLoss.addlossCatEnum.addlossCatFlange Then
                                            GoTo NextRow7
                                        End If
                                        Additional_Loss = COMPDATA.AddLossMgr.AddLossItem(AddLossItemNo).CalcLossForItem(-1, PipeDiameter, 0)
                                        Additional_Loss = Additional_Loss * AddLossQuantity
                                        GridPtr.TextMatrix(RowNum, 2) = Format(Additional_Loss, "###0.00")
                                        GridPtr.Cell(CellPropertySettings.flexcpData, RowNum, 2) = Additional_Loss
                                        mvarTotalCatK(AddLossCategory) = mvarTotalCatK(AddLossCategory) + Additional_Loss
NextRow7:
                                    End If

                                End If

                            Next RowNum

                            If GridMatchRow = 0 Then
                                WriteLog()
                            End If
                            GridPtr = Nothing

                    End Select 'Addloss Type

                Else

                    ' Area changes and the fixed additional loss are picked by AddLossCatNum; any
                    ' other number here is passed over with no effect.
                    Select Case AddLossCatNum
                        Case 1 To 4
                            ' An angle below 1 or above 179 degrees is described as abrupt, so 0
                            ' and 180 both read "Abrupt", while 45 produces an "Angle=" text built
                            ' with ToSTR.
                            If CatKFactor > 179 Or CatKFactor < 1 Then
                                InString_Renamed = "Abrupt"
                            Else
                                InString_Renamed = "Angle=" & ToSTR(CatKFactor) & " deg."
                            End If

                            ' CInt rounds the angle to a whole number, sending halves to the even
                            ' number, so 30.5 is passed as 30 and 31.5 as 32.
                            Temp = Calc_PipeAreaChange_K(AddLossCatNum, CInt(CatKFactor), ARFactor)
                            TempStr = Format(Temp, "###0.00")

                            ' Each list line joins the description, the K text and the quantity
                            ' with tabs, and AddLossCatNum is passed to AFTListAdd along with it.
                            Select Case AddLossCatNum
                                Case 1
                                    LST_PipeLosses.AFTListAdd("Contraction to Smaller Area, " & InString_Renamed & ", AR=" & ToSTR(ARFactor) & vbTab & TempStr & vbTab & ToSTR(AddLossQuantity), AddLossCatNum)
                                Case 2
                                    LST_PipeLosses.AFTListAdd("Expansion to Pipe Area, " & InString_Renamed & ", AR=" & ToSTR(ARFactor) & vbTab & TempStr & vbTab & ToSTR(AddLossQuantity), AddLossCatNum)
                                Case 3
                                    ' Cases 3 and 4 scale the K by one over the square of the area
                                    ' ratio: a K of 0.36 with AR 2 becomes 0.36 / 4 = 0.09, shown
                                    ' as "0.09".
                                    Temp = Temp / (ARFactor ^ 2)
                                    TempStr = Format(Temp, "###0.00")
                                    LST_PipeLosses.AFTListAdd("Contraction to Pipe Area, " & InString_Renamed & ", AR=" & ToSTR(ARFactor) & vbTab & TempStr & vbTab & ToSTR(AddLossQuantity), AddLossCatNum)
                                Case 4
                                    Temp = Temp / (ARFactor ^ 2)
                                    TempStr = Format(Temp, "###0.00")
                                    LST_PipeLosses.AFTListAdd("Expansion to Larger Area, " & InString_Renamed & ", AR=" & ToSTR(ARFactor) & vbTab & TempStr & vbTab & ToSTR(AddLossQuantity), AddLossCatNum)
                            End Select
                        Case 800

                            ' Setting a different text raises TXT_AdditionalLoss_TextChanged,
                            ' which recomputes the overall total before this method reaches its
                            ' own final total.
                            TXT_AdditionalLoss.Text = Format(CatKFactor, "###0.00")
                    End Select

                End If 'K  or AreaRate 1 -> 4

            End If

        Loop While AddLossCatNum >= 0

        ' Shows each category total and calls RecalcCount on that grid, in the order 1 bends, 2
        ' valves, 3 check valves, 4 orifices, 5 entrance and exits, 6 others, 7 flanges.
        For AddLossTypeCount = 1 To 7
            Select Case AddLossTypeCount
                Case 1 ' Bends
                    ' "###0.00" always prints two decimals and at least one digit before the
                    ' point, so a total of 12.5 shows as "12.50" and an empty category shows as
                    ' "0.00".
                    LBL_TotalK_Bends.Text = Format(mvarTotalCatK(AddLossTypeCount), "###0.00")
                    RecalcCount(GRD_AddLoss_Bends)

                Case 2 'Valves
                    LBL_TotalK_Valves.Text = Format(mvarTotalCatK(AddLossTypeCount), "###0.00")
                    RecalcCount(GRD_AddLoss_Valves)
                Case 3 'Check Valves

                    LBL_TotalK_CheckValves.Text = Format(mvarTotalCatK(AddLossTypeCount), "###0.00")
                    RecalcCount(GRD_AddLoss_CheckValves)

                Case 4 'Orifices

                    LBL_TotalK_Orifices.Text = Format(mvarTotalCatK(AddLossTypeCount), "###0.00")
                    RecalcCount(GRD_AddLoss_Orifices)

                Case 5 'Entrance Exits

                    LBL_TotalK_EntranceExits.Text = Format(mvarTotalCatK(AddLossTypeCount), "###0.00")
                    RecalcCount(GRD_AddLoss_EntranceExits)
                Case 6 'Other

                    LBL_TotalK_Others.Text = Format(mvarTotalCatK(AddLossTypeCount), "###0.00")
                    RecalcCount(GRD_AddLoss_Others)
                Case 7  'Flanges

                    LBL_TotalK_Flanges.Text = Format(mvarTotalCatK(AddLossTypeCount), "###0.00")
                    RecalcCount(GRD_AddLoss_Flanges)

            End Select
        Next AddLossTypeCount

        'Update the total K factor values
        'Going round grids for the Addloss items: only call once otherwise additionl losses doubles up
        CalcTotalKInList(LST_PipeLosses, LBL_TotalK_AreaChanges, mvarTotalCatK(0), mvarCatCount(0))

        ' Runs last, after the grids, labels and area-change list are filled, so the overall sum
        ' covers all of them; "Fixed" prints two decimals, so 0.5 shows as "0.50".
        Temp = SumAllCategoryK()
        LBL_TotalLossFactor.Text = Format(Temp, "Fixed")

    End Sub

#End Region

#Region "EVENTS - Add Loss Other Tab"

    ''' <summary>
    ''' DisableTabs runs before the error handler is set, so On Error Resume Next covers only the
    ''' summary load, and only when EXE_Mode is true. Selecting tab 0 reloads the summary every
    ''' time.
    ''' </summary>
    Private Sub TAB_Losses_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Losses.SelectedPageChanged
        DisableTabs(TAB_Losses)

        'CHECK HERE FOR ANNOYING TAB SWITCHING BUG
        '---------------------------------------
        If EXE_Mode Then On Error Resume Next
        '---------------------------------------

        If TAB_Losses.SelectedIndex = 0 Then
            LoadSummaryData()
        End If

    End Sub

    ''' <summary>
    ''' Loads the summary only while a tab other than 0 is selected; switching to tab 0 triggers the
    ''' load through the selection handler instead.
    ''' </summary>
    Private Sub TransferAddLoss()
        If TAB_Losses.SelectedIndex <> 0 Then
            LoadSummaryData()
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the overall total on every text change, including the one made by SetPreviousData
    ''' for code 800. With EXE_Mode on, an error in SumAllCategoryK skips the assignment, so Temp
    ''' stays 0 and the label shows "0.00".
    ''' </summary>
    Private Sub TXT_AdditionalLoss_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_AdditionalLoss.TextChanged
        Dim Temp As Single

        '---------------------------------------
        If EXE_Mode Then On Error Resume Next
        '---------------------------------------

        Temp = SumAllCategoryK()
        LBL_TotalLossFactor.Text = Format(Temp, "Fixed")


    End Sub

    ''' <summary>
    ''' Each checkbox handler below refilters only the grid of its own category, and LoadFlag blocks
    ''' this while it is set, so loading values does not refilter a grid repeatedly.
    ''' </summary>
    Private Sub CHK_Bend_Darby3K_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Bend_Darby3K.CheckStateChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_Bends)
    End Sub

    ''' <summary>
    ''' Handles CheckedChanged, unlike the CheckStateChanged box above; both events fire when the
    ''' user ticks or clears a two-state box, so the effect is the same FilterGrid call.
    ''' </summary>
    Private Sub CHK_Bend_Crane_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Bend_Crane.CheckedChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_Bends)
    End Sub

    Private Sub CHK_Bend_User_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Bend_User.CheckedChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_Bends)
    End Sub

    ''' <summary>
    ''' All five valve boxes refilter GRD_AddLoss_Valves, so changing any of them reapplies
    ''' FilterGrid to the whole valve grid.
    ''' </summary>
    Private Sub CHK_Valve_Darby3K_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Valve_Darby3K.CheckStateChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_Valves)
    End Sub

    Private Sub CHK_Valve_Crane_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Valve_Crane.CheckedChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_Valves)
    End Sub

    Private Sub CHK_Valve_Idelchik_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Valve_Idelchik.CheckedChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_Valves)
    End Sub

    Private Sub CHK_Valve_Miller_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Valve_Miller.CheckedChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_Valves)
    End Sub

    Private Sub CHK_Valve_User_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Valve_User.CheckedChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_Valves)
    End Sub

    ''' <summary>
    ''' All five check valve boxes refilter GRD_AddLoss_CheckValves in the same way.
    ''' </summary>
    Private Sub CHK_CheckValve_Darby3K_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_CheckValve_Darby3K.CheckStateChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_CheckValves)
    End Sub

    Private Sub CHK_CheckValve_Crane_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_CheckValve_Crane.CheckStateChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_CheckValves)
    End Sub

    Private Sub CHK_CheckValve_Idelchik_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_CheckValve_Idelchik.CheckStateChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_CheckValves)
    End Sub

    Private Sub CHK_CheckValve_Miller_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_CheckValve_Miller.CheckStateChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_CheckValves)
    End Sub

    Private Sub CHK_CheckValve_User_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_CheckValve_User.CheckStateChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_CheckValves)
    End Sub

    ''' <summary>
    ''' All four orifice boxes refilter GRD_AddLoss_Orifices.
    ''' </summary>
    Private Sub CHK_Orifice_Crane_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Orifice_Crane.CheckStateChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_Orifices)
    End Sub

    Private Sub CHK_Orifice_Idelchik_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Orifice_Idelchik.CheckStateChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_Orifices)
    End Sub

    Private Sub CHK_Orifice_Miller_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Orifice_Miller.CheckStateChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_Orifices)
    End Sub

    Private Sub CHK_Orifice_User_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Orifice_User.CheckStateChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_Orifices)
    End Sub

    ''' <summary>
    ''' Both entrance and exit boxes refilter GRD_AddLoss_EntranceExits.
    ''' </summary>
    Private Sub CHK_Entrance_Crane_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Entrance_Crane.CheckStateChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_EntranceExits)
    End Sub

    Private Sub CHK_Entrance_User_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Entrance_User.CheckStateChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_EntranceExits)
    End Sub

    ''' <summary>
    ''' Both other-loss boxes refilter GRD_AddLoss_Others.
    ''' </summary>
    Private Sub CHK_Other_Idelchik_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Other_Idelchik.CheckStateChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_Others)
    End Sub

    Private Sub CHK_Other_Miller_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Other_Miller.CheckStateChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_Others)
    End Sub

#End Region

End Class
