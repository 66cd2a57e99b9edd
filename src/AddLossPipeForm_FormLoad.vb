' Fills the additional-loss pipe form's category grids and type combos from the shared
' COMPDATA.AddLossMgr data, then builds a tab-separated summary list from the quantities held in
' those grids. LoadDataIntoSummary does not ask the manager for quantities. It reads the quantity,
' row tag and total out of the grids that LoadDataIntoLists fills, so the grids must be loaded
' before the summary is built. The summary also appends special pipe-loss entries taken from
' LST_PipeLosses. It uses each summary line's item data to tell separators, category headers and
' loss items apart. Option Compare Text makes the string comparisons here case-insensitive,
' including the "i" row-tag test.
Option Compare Text

Imports C1.Win.C1FlexGrid.Classic
Imports CodeBase.CAddLoss.addlossCatEnum
Imports CodeBase.CAddLoss.addlossSourceEnum

Partial Class AddLossPipeForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads each of the seven category grids from its own manager entry, then the valve and
    ''' other-type combos, then ticks a category's show-favorites checkbox when that manager reports
    ''' a favorite selected.
    ''' </summary>
    Private Sub LoadDataIntoLists()
        ' When EXE_Mode is True, a failing call is skipped and execution carries on with the next
        ' statement, so one bad category does not stop the rest from loading; otherwise the error
        ' goes back to the caller.
        If EXE_Mode Then On Error Resume Next

        COMPDATA.AddLossMgr(addlossCatElbow).FillLossGrid(GRD_AddLoss_Bends)
        COMPDATA.AddLossMgr(addlossCatValve).FillLossGrid(GRD_AddLoss_Valves)
        COMPDATA.AddLossMgr(addlossCatChkValve).FillLossGrid(GRD_AddLoss_CheckValves)
        COMPDATA.AddLossMgr(addlossCatOrifice).FillLossGrid(GRD_AddLoss_Orifices)
        COMPDATA.AddLossMgr(addlossCatEntExit).FillLossGrid(GRD_AddLoss_EntranceExits)
        COMPDATA.AddLossMgr(addlossCatOther).FillLossGrid(GRD_AddLoss_Others)
        COMPDATA.AddLossMgr(addlossCatFlange).FillLossGrid(GRD_AddLoss_Flanges)

        ' Only the valve and other categories get a type combo here, and both are filled with the
        ' same True argument.
        COMPDATA.AddLossMgr(addlossCatValve).FillLossTypeCombo(CMB_ValveTypes, True)
        COMPDATA.AddLossMgr(addlossCatOther).FillLossTypeCombo(CMB_OtherTypes, True)

        ' A checkbox is only ever set to True here, never cleared, so any box without a selected
        ' favorite keeps whatever state it already had.
        If COMPDATA.AddLossMgr(addlossCatElbow).IsAFavoriteSelected Then Me.CHK_ShowFavorites_Bend.Checked = True
        If COMPDATA.AddLossMgr(addlossCatValve).IsAFavoriteSelected Then Me.CHK_ShowFavorites_Valve.Checked = True
        If COMPDATA.AddLossMgr(addlossCatChkValve).IsAFavoriteSelected Then Me.CHK_ShowFavorites_CheckValve.Checked = True
        If COMPDATA.AddLossMgr(addlossCatOrifice).IsAFavoriteSelected Then Me.CHK_ShowFavorites_Orifice.Checked = True
        If COMPDATA.AddLossMgr(addlossCatEntExit).IsAFavoriteSelected Then Me.CHK_ShowFavorites_Entrance.Checked = True
        If COMPDATA.AddLossMgr(addlossCatOther).IsAFavoriteSelected Then Me.CHK_ShowFavorites_Other.Checked = True
        If COMPDATA.AddLossMgr(addlossCatFlange).IsAFavoriteSelected Then Me.CHK_ShowFavorites_Flange.Checked = True
    End Sub

    ''' <summary>
    ''' Rebuilds LST_Summary category by category. Item data marks each line's role: -1 for a blank
    ''' separator, the negated category value for a header, the AddLossID for a loss item, and
    ''' ACStartTag-based values for special pipe losses.
    ''' </summary>
    Private Sub LoadDataIntoSummary()

        If EXE_Mode Then On Error Resume Next
        With LST_Summary
            ' Every addition happens between BindStart and BindEnd, so any new exit path inside
            ' this block still has to reach BindEnd.
            .BindStart()

            Dim Index As CAddLoss.addlossCatEnum
            Dim DataIdx As Integer
            ' SourceStr holds a number, either the per-item K or a special-loss total. It is
            ' formatted only when a line is appended.
            Dim SourceStr As Single

            ' Set only when a listed item's Source is Darby3K. It decides whether
            ' LBL_PlusDynamicLosses is shown once the list is built.
            Dim HasDynamicLosses As Boolean = False

            ' Walks the categories in enum order from elbow to flange. The special category lies
            ' outside this range and is handled after the loop.
            For Index = addlossCatElbow To addlossCatFlange
                ' The count in mvarCatCount gates each category, so a category with a zero count
                ' gets no header and no lines even if its grid has rows.
                If mvarCatCount(Index) > 0 Then

                    ' A blank separator goes before every header except the first one in the list.
                    If .AFTList.Count > 0 Then .AFTListAdd("", -1)
                    ' The header's item data is the negated category value, which keeps header
                    ' lines apart from the AddLossID values used by item lines.
                    .AFTListAdd(ToUpperAFT(COMPDATA.AddLossMgr.GetAddLossCatText(Index, 0)), -Index)

                    Dim rowIdx As Integer
                    Dim AddLossID As Integer
                    Dim DataStr As String
                    Dim DoEval As Boolean

                    Select Case Index
                    Case addlossCatChkValve
                        ' Row 0 is the grid's header row. Column 1 holds the quantity and the
                        ' column-2 cell data holds the row's total K.
                        For rowIdx = 1 To GRD_AddLoss_CheckValves.Rows - 1
                            Dim Strg1 As String = GRD_AddLoss_CheckValves.TextMatrix(rowIdx, 1)
                            DoEval = False
                            ' A row is listed only if its quantity parses to more than zero and
                            ' its RowData starts with "i" (or "I", under Option Compare Text).
                            If CInteger(Strg1, DoEval) > 0 Then
                                If GRD_AddLoss_CheckValves.RowData(rowIdx).Substring(0, 1) = "i" Then
                                    ' The loss ID is taken from RowData by RightX with argument 1
                                    ' and then parsed with CInteger. It is used to look the item
                                    ' up in AddLossItem.
                                    Dim strg2 As String = RightX(CStr(GRD_AddLoss_CheckValves.RowData(rowIdx)), 1)
                                    DoEval = False
                                    AddLossID = CInteger(strg2, doeval)
                                    DataStr = COMPDATA.AddLossMgr.AddLossItem(AddLossID).GetDisplayName(2, True)
                                    ' A dynamic-K item has no fixed number to show. Special output
                                    ' text fills both the per-item and the total columns, with the
                                    ' quantity between them, so the tab columns line up with
                                    ' static rows.
                                    If COMPDATA.AddLossMgr.AddLossItem(AddLossID).IsDynamicK Then
                                        DataStr &= vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                        DataStr &= vbTab & GRD_AddLoss_CheckValves.TextMatrix(rowIdx, 1)
                                        DataStr &= vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                    Else

                                        ' Per-item K is the row total divided by the quantity. For
                                        ' example, a quantity of 4 with cell data 2.6 gives 0.65,
                                        ' and the line shows "0.65", "4", "2.60". The zero branch
                                        ' guards the division in case CInt reads the quantity
                                        ' differently than CInteger did.
                                        DataIdx = CInt(GRD_AddLoss_CheckValves.TextMatrix(rowIdx, 1))
                                        If DataIdx > 0 Then
                                            SourceStr = CSng(GRD_AddLoss_CheckValves.Cell(CellPropertySettings.flexcpData, rowIdx, 2) / DataIdx)
                                        Else
                                            SourceStr = 0
                                        End If
                                        DataStr &= vbTab & Strings.Format(SourceStr, "###0.00")
                                        DataStr &= vbTab & CStr(DataIdx)
                                        DataStr &= vbTab & Strings.Format(GRD_AddLoss_CheckValves.Cell(CellPropertySettings.flexcpData, rowIdx, 2), "###0.00")
                                    End If
                                    ' The four-space prefix indents items under their header. The
                                    ' item data is the AddLossID.
                                    .AFTListAdd("    " & DataStr, AddLossID)

                                    ' Of all the grid categories, only the check valve, elbow and
                                    ' valve cases test for a Darby3K source, so only items from
                                    ' those grids can make the dynamic-loss label visible.
                                    If COMPDATA.AddLossMgr.AddLossItem(AddLossID).Source = addlossSourceDarby3K Then
                                        HasDynamicLosses = True
                                    End If
                                End If
                            End If
                        Next rowIdx


                    ' Elbow rows use the same filter, ID lookup and three-column layout as the
                    ' check valve case.
                    Case addlossCatElbow
                        For rowIdx = 1 To GRD_AddLoss_Bends.Rows - 1
                            Dim strg1 As String = GRD_AddLoss_Bends.TextMatrix(rowIdx, 1)
                            DoEval = False
                            If CInteger(strg1, doeval) > 0 Then
                                If GRD_AddLoss_Bends.RowData(rowIdx).Substring(0, 1) = "i" Then
                                    Dim strg2 As String = RightX(CStr(GRD_AddLoss_Bends.RowData(rowIdx)), 1)
                                    DoEval = False
                                    AddLossID = CInteger(strg2, doeval)
                                    DataStr = COMPDATA.AddLossMgr.AddLossItem(AddLossID).GetDisplayName(2, True)
                                    If COMPDATA.AddLossMgr.AddLossItem(AddLossID).IsDynamicK Then
                                        DataStr &= vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                        DataStr &= vbTab & GRD_AddLoss_Bends.TextMatrix(rowIdx, 1)
                                        DataStr &= vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                    Else
                                        DataIdx = CInt(GRD_AddLoss_Bends.TextMatrix(rowIdx, 1))
                                        If DataIdx > 0 Then
                                            SourceStr = CSng(GRD_AddLoss_Bends.Cell(CellPropertySettings.flexcpData, rowIdx, 2) / DataIdx)
                                        Else
                                            SourceStr = 0
                                        End If
                                        DataStr &= vbTab & Strings.Format(SourceStr, "###0.00")
                                        DataStr &= vbTab & CStr(DataIdx)
                                        DataStr &= vbTab & Strings.Format(GRD_AddLoss_Bends.Cell(CellPropertySettings.flexcpData, rowIdx, 2), "###0.00")
                                    End If
                                    .AFTListAdd("    " & DataStr, AddLossID)

                                    If COMPDATA.AddLossMgr.AddLossItem(AddLossID).Source = addlossSourceDarby3K Then
                                        HasDynamicLosses = True
                                    End If
                                End If
                            End If
                        Next rowIdx

                    ' Entrance/exit rows use the same layout. No Darby3K test is made here, so
                    ' these items never set HasDynamicLosses.
                    Case addlossCatEntExit
                        For rowIdx = 1 To GRD_AddLoss_EntranceExits.Rows - 1
                            Dim strg1 As String = GRD_AddLoss_EntranceExits.TextMatrix(rowIdx, 1)
                            DoEval = False
                            If CInteger(strg1, DoEval) > 0 Then
                                If GRD_AddLoss_EntranceExits.RowData(rowIdx).Substring(0, 1) = "i" Then
                                    Dim strg2 As String = RightX(CStr(GRD_AddLoss_EntranceExits.RowData(rowIdx)), 1)
                                    DoEval = False
                                    AddLossID = CInteger(strg2, DoEval)
                                    DataStr = COMPDATA.AddLossMgr.AddLossItem(AddLossID).GetDisplayName(2, True)
                                    If COMPDATA.AddLossMgr.AddLossItem(AddLossID).IsDynamicK Then
                                        DataStr &= vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                        DataStr &= vbTab & GRD_AddLoss_EntranceExits.TextMatrix(rowIdx, 1)
                                        DataStr &= vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                    Else
                                        DataIdx = CInt(GRD_AddLoss_EntranceExits.TextMatrix(rowIdx, 1))
                                        If DataIdx > 0 Then
                                            SourceStr = CSng(GRD_AddLoss_EntranceExits.Cell(CellPropertySettings.flexcpData, rowIdx, 2) / DataIdx)
                                        Else
                                            SourceStr = 0
                                        End If
                                        DataStr &= vbTab & Strings.Format(SourceStr, "###0.00")
                                        DataStr &= vbTab & CStr(DataIdx)
                                        DataStr &= vbTab & Strings.Format(GRD_AddLoss_EntranceExits.Cell(CellPropertySettings.flexcpData, rowIdx, 2), "###0.00")
                                    End If
                                    .AFTListAdd("    " & DataStr, AddLossID)
                                End If
                            End If
                        Next rowIdx

                    ' Flange rows skip the IsDynamicK test entirely. They always show special
                    ' output text in the per-item and total columns, with only the quantity as a
                    ' number.
                    Case addlossCatFlange
                        For rowIdx = 1 To GRD_AddLoss_Flanges.Rows - 1
                            Dim strg1 As String = GRD_AddLoss_Flanges.TextMatrix(rowIdx, 1)
                            DoEval = False
                            If CInteger(strg1, DoEval) > 0 Then
                                If GRD_AddLoss_Flanges.RowData(rowIdx).Substring(0, 1) = "i" Then
                                    Dim strg2 As String = RightX(CStr(GRD_AddLoss_Flanges.RowData(rowIdx)), 1)
                                    DoEval = False
                                    AddLossID = CInteger(strg2, DoEval)
                                    DataStr = COMPDATA.AddLossMgr.AddLossItem(AddLossID).GetDisplayName(2, True)
                                    ' The same special-text, quantity, special-text pattern as a
                                    ' dynamic-K item, so flange lines have as many tab columns as
                                    ' the other categories.
                                    DataStr &= vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                    DataStr &= vbTab & GRD_AddLoss_Flanges.TextMatrix(rowIdx, 1)
                                    DataStr &= vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                    .AFTListAdd("    " & DataStr, AddLossID)
                                End If
                            End If
                        Next rowIdx


                    Case addlossCatOrifice
                        For rowIdx = 1 To GRD_AddLoss_Orifices.Rows - 1
                            Dim strg1 As String = GRD_AddLoss_Orifices.TextMatrix(rowIdx, 1)
                            DoEval = False
                            If CInteger(strg1, DoEval) > 0 Then
                                If GRD_AddLoss_Orifices.RowData(rowIdx).Substring(0, 1) = "i" Then
                                    Dim strg2 As String = RightX(CStr(GRD_AddLoss_Orifices.RowData(rowIdx)), 1)
                                    DoEval = False
                                    AddLossID = CInteger(strg2, DoEval)
                                    DataStr = COMPDATA.AddLossMgr.AddLossItem(AddLossID).GetDisplayName(2, True)
                                    If COMPDATA.AddLossMgr.AddLossItem(AddLossID).IsDynamicK Then
                                        DataStr &= vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                        DataStr &= vbTab & GRD_AddLoss_Orifices.TextMatrix(rowIdx, 1)
                                        DataStr &= vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                    Else
                                        DataIdx = CInt(GRD_AddLoss_Orifices.TextMatrix(rowIdx, 1))
                                        If DataIdx > 0 Then
                                            SourceStr = CSng(GRD_AddLoss_Orifices.Cell(CellPropertySettings.flexcpData, rowIdx, 2) / DataIdx)
                                        Else
                                            SourceStr = 0
                                        End If
                                        DataStr &= vbTab & Strings.Format(SourceStr, "###0.00")
                                        DataStr &= vbTab & CStr(DataIdx)
                                        DataStr &= vbTab & Strings.Format(GRD_AddLoss_Orifices.Cell(CellPropertySettings.flexcpData, rowIdx, 2), "###0.00")
                                    End If
                                    .AFTListAdd("    " & DataStr, AddLossID)
                                End If
                            End If
                        Next rowIdx

                    ' The other-type grid can hold items whose own Category is flange. These get
                    ' the flange treatment below instead of a computed K.
                    Case addlossCatOther
                        For rowIdx = 1 To GRD_AddLoss_Others.Rows - 1
                            Dim strg1 As String = GRD_AddLoss_Others.TextMatrix(rowIdx, 1)
                            DoEval = False
                            If CInteger(strg1, DoEval) > 0 Then
                                If GRD_AddLoss_Others.RowData(rowIdx).Substring(0, 1) = "i" Then
                                    Dim strg2 As String = RightX(CStr(GRD_AddLoss_Others.RowData(rowIdx)), 1)
                                    DoEval = False
                                    AddLossID = CInteger(strg2, DoEval)
                                    DataStr = COMPDATA.AddLossMgr.AddLossItem(AddLossID).GetDisplayName(2, True)
                                    If COMPDATA.AddLossMgr.AddLossItem(AddLossID).IsDynamicK Then
                                        DataStr &= vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                        DataStr &= vbTab & GRD_AddLoss_Others.TextMatrix(rowIdx, 1)
                                        DataStr &= vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                    ElseIf COMPDATA.AddLossMgr.AddLossItem(AddLossID).Category = addlossCatFlange Then
                                        DataStr &= vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                        DataStr &= vbTab & GRD_AddLoss_Others.TextMatrix(rowIdx, 1)
                                        DataStr &= vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                    Else
                                        DataIdx = CInt(GRD_AddLoss_Others.TextMatrix(rowIdx, 1))
                                        If DataIdx > 0 Then
                                            SourceStr = CSng(GRD_AddLoss_Others.Cell(CellPropertySettings.flexcpData, rowIdx, 2) / DataIdx)
                                        Else
                                            SourceStr = 0
                                        End If
                                        DataStr &= vbTab & Strings.Format(SourceStr, "###0.00")
                                        DataStr &= vbTab & CStr(DataIdx)
                                        DataStr &= vbTab & Strings.Format(GRD_AddLoss_Others.Cell(CellPropertySettings.flexcpData, rowIdx, 2), "###0.00")
                                    End If
                                    .AFTListAdd("    " & DataStr, AddLossID)
                                End If
                            End If
                        Next rowIdx

                    Case addlossCatValve
                        For rowIdx = 1 To GRD_AddLoss_Valves.Rows - 1
                            Dim strg1 As String = GRD_AddLoss_Valves.TextMatrix(rowIdx, 1)
                            DoEval = False
                            If CInteger(strg1, DoEval) > 0 Then
                                If GRD_AddLoss_Valves.RowData(rowIdx).Substring(0, 1) = "i" Then
                                    Dim strg2 As String = RightX(CStr(GRD_AddLoss_Valves.RowData(rowIdx)), 1)
                                    DoEval = False
                                    AddLossID = CInteger(strg2, DoEval)
                                    DataStr = COMPDATA.AddLossMgr.AddLossItem(AddLossID).GetDisplayName(2, True)
                                    If COMPDATA.AddLossMgr.AddLossItem(AddLossID).IsDynamicK Then
                                        DataStr &= vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                        DataStr &= vbTab & GRD_AddLoss_Valves.TextMatrix(rowIdx, 1)
                                        DataStr &= vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                    Else
                                        DataIdx = CInt(GRD_AddLoss_Valves.TextMatrix(rowIdx, 1))
                                        If DataIdx > 0 Then
                                            SourceStr = CSng(GRD_AddLoss_Valves.Cell(CellPropertySettings.flexcpData, rowIdx, 2) / DataIdx)
                                        Else
                                            SourceStr = 0
                                        End If
                                        DataStr &= vbTab & Strings.Format(SourceStr, "###0.00")
                                        DataStr &= vbTab & CStr(DataIdx)
                                        DataStr &= vbTab & Strings.Format(GRD_AddLoss_Valves.Cell(CellPropertySettings.flexcpData, rowIdx, 2), "###0.00")
                                    End If
                                    .AFTListAdd("    " & DataStr, AddLossID)

                                    If COMPDATA.AddLossMgr.AddLossItem(AddLossID).Source = addlossSourceDarby3K Then
                                        HasDynamicLosses = True
                                    End If
                                End If
                            End If
                        Next rowIdx

                    End Select

                End If
            Next Index

            ' Special losses come from the LST_PipeLosses list, not from a grid. GetAddLossCatText
            ' gets 1 as its second argument here, whereas the grid categories pass 0.
            If mvarCatCount(addlossCatSpecial) > 0 Then
                If .AFTList.Count > 0 Then .AFTListAdd("", -1)
                ' The header's item data is ACStartTag itself, which keeps it apart from the
                ' entries below.
                .AFTListAdd(ToUpperAFT(COMPDATA.AddLossMgr.GetAddLossCatText(addlossCatSpecial, 1)), ACStartTag)
                ' Index is reused here as a plain position in LST_PipeLosses, not as a category
                ' value.
                For Index = 0 To LST_PipeLosses.Items.Count - 1
                    DataIdx = GetQuantity(LST_PipeLosses, Index)
                    ' The line total is K times quantity. For example, a K of 0.35 with a quantity
                    ' of 2 gives 0.70, shown as "0.70".
                    SourceStr = Me.Get_K(LST_PipeLosses, Index) * DataIdx
                    ' Special lines carry only a name and a total, two columns instead of four.
                    ' The item data ACStartTag + Index + 1 starts at ACStartTag + 1, so
                    ' subtracting ACStartTag + 1 gives back the LST_PipeLosses position.
                    .AFTListAdd("    " & LST_PipeLosses.AFTList(Index).Name & vbTab & Strings.Format(SourceStr, "###0.00"), ACStartTag + Index + 1)
                Next Index
            End If

            .BindEnd()

            ' Updated only after BindEnd, once every category has had its chance to set the flag.
            LBL_PlusDynamicLosses.Visible = HasDynamicLosses
        End With

        ' Runs after LST_Summary has been rebuilt and outside the With block, so it works on the
        ' finished list contents.
        SetListTabs()
    End Sub

End Class
