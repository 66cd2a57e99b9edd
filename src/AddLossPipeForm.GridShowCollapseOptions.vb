' Serves the loss-catalogue grids of the form. Double-clicking a component image shows the
' literature text for the item in that grid's current row. The option buttons expand, collapse or
' shrink each of the seven grids, and the favourite check boxes refilter them. Each grid row
' carries an item ID in its RowData, which is read through RightX and CInteger and looked up with
' AddLossMgr.AddLossItem to get Source, Reference and IsFavorite. LoadFlag is shared state: while
' it is True the favourite and list handlers return at once, and ResetFavoritesOnGrid sets it
' while rewriting checkbox column 3. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class AddLossPipeForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses a literature reference from the area-change and shape options rather than from a
    ''' grid row. The first matching branch wins. A contraction option with the abrupt shape gives
    ''' one reference, and an expansion option with the abrupt shape gives another. Either direction
    ''' with the conical shape gives the same third reference. If neither shape option is checked,
    ''' the text stays empty and no message box appears.
    ''' </summary>
    Private Sub IMG_Component_AreaChanges_DoubleClick(sender As Object, e As EventArgs)
        Dim literatureReference As String = ""
        If (OPT_AreaChangeType_Cont_to_SmallArea.Checked Or OPT_AreaChangeType_Cont_to_PipeArea.Checked) And OPT_Shape_Abrupt.Checked Then
            literatureReference = LiteratureText(CAddLoss.addlossSourceEnum.addlossSourceIdelchik, "198")
        ElseIf (OPT_AreaChangeType_Exp_to_PipeArea.Checked Or OPT_AreaChangeType_Exp_to_LargerArea.Checked) And OPT_Shape_Abrupt.Checked Then
            literatureReference = LiteratureText(CAddLoss.addlossSourceEnum.addlossSourceIdelchik, "208")
        ElseIf (OPT_AreaChangeType_Cont_to_SmallArea.Checked Or OPT_AreaChangeType_Cont_to_PipeArea.Checked) And OPT_Shape_Conical.Checked Then
            literatureReference = LiteratureText(CAddLoss.addlossSourceEnum.addlossSourceCrane, "A-26")
        ElseIf (OPT_AreaChangeType_Exp_to_PipeArea.Checked Or OPT_AreaChangeType_Exp_to_LargerArea.Checked) And OPT_Shape_Conical.Checked Then
            literatureReference = LiteratureText(CAddLoss.addlossSourceEnum.addlossSourceCrane, "A-26")
        End If

        If Not String.IsNullOrEmpty(literatureReference) Then ShowMessage(literatureReference, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub

    ''' <summary>
    ''' Shows the literature text for the item in the current row of the bends grid. The ID comes
    ''' from the RowData of GRD_AddLoss_Bends.Row. If that RowData does not yield a positive
    ''' integer, nothing is looked up and no message is shown.
    ''' </summary>
    Private Sub IMG_Component_Bends_DoubleClick(sender As Object, e As System.EventArgs) Handles IMG_Component_Bends.DoubleClick
        Dim idInt As Integer
        Dim literatureReference As String = ""
        ' RightX with count 1 takes the tail of the row's RowData, and CInteger converts it. Any
        ' result of zero or less is treated as no item.
        Dim idStr As String = CommonStrings.RightX(GRD_AddLoss_Bends.RowData(GRD_AddLoss_Bends.Row), 1)
        idInt = CommonNumbers.CInteger(idStr, False)

        If idInt > 0 Then

            ' The item's Source and Reference are passed to LiteratureText, whose result becomes
            ' the message text.
            With AddLossMgr.AddLossItem(idInt)
                literatureReference = LiteratureText(.Source, .Reference)
            End With

        End If

        ' An empty result shows nothing. This happens when the ID was not positive or when
        ' LiteratureText gave no text for the item.
        If Not String.IsNullOrEmpty(literatureReference) Then ShowMessage(literatureReference, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub

    ''' <summary>
    ''' Same steps as the bends handler, reading the current row of the check valve grid.
    ''' </summary>
    Private Sub IMG_Component_CheckValves_DoubleClick(sender As Object, e As EventArgs) Handles IMG_Component_CheckValves.DoubleClick
        Dim idInt As Integer
        Dim literatureReference As String = ""
        Dim idStr As String = CommonStrings.RightX(GRD_AddLoss_CheckValves.RowData(GRD_AddLoss_CheckValves.Row), 1)
        idInt = CommonNumbers.CInteger(idStr, False)

        If idInt > 0 Then

            With AddLossMgr.AddLossItem(idInt)
                literatureReference = LiteratureText(.Source, .Reference)
            End With

        End If

        If Not String.IsNullOrEmpty(literatureReference) Then ShowMessage(literatureReference, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub

    ''' <summary>
    ''' Same steps as the bends handler, for the entrance and exit grid.
    ''' </summary>
    Private Sub IMG_Component_EntranceExits_DoubleClick(sender As Object, e As EventArgs) Handles IMG_Component_EntranceExits.DoubleClick
        Dim idInt As Integer
        Dim literatureReference As String = ""
        Dim idStr As String = CommonStrings.RightX(GRD_AddLoss_EntranceExits.RowData(GRD_AddLoss_EntranceExits.Row), 1)
        idInt = CommonNumbers.CInteger(idStr, False)

        If idInt > 0 Then

            With AddLossMgr.AddLossItem(idInt)
                literatureReference = LiteratureText(.Source, .Reference)
            End With

        End If

        If Not String.IsNullOrEmpty(literatureReference) Then ShowMessage(literatureReference, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub

    ''' <summary>
    ''' Same steps as the bends handler, for the flange grid.
    ''' </summary>
    Private Sub IMG_Component_Flanges_DoubleClick(sender As Object, e As EventArgs) Handles IMG_Component_Flanges.DoubleClick
        Dim idInt As Integer
        Dim literatureReference As String = ""
        Dim idStr As String = CommonStrings.RightX(GRD_AddLoss_Flanges.RowData(GRD_AddLoss_Flanges.Row), 1)
        idInt = CommonNumbers.CInteger(idStr, False)

        If idInt > 0 Then

            With AddLossMgr.AddLossItem(idInt)
                literatureReference = LiteratureText(.Source, .Reference)
            End With

        End If

        If Not String.IsNullOrEmpty(literatureReference) Then ShowMessage(literatureReference, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub

    ''' <summary>
    ''' Same steps as the bends handler, for the orifice grid.
    ''' </summary>
    Private Sub IMG_Component_Orifices_DoubleClick(sender As Object, e As EventArgs) Handles IMG_Component_Orifices.DoubleClick
        Dim idInt As Integer
        Dim literatureReference As String = ""
        Dim idStr As String = CommonStrings.RightX(GRD_AddLoss_Orifices.RowData(GRD_AddLoss_Orifices.Row), 1)
        idInt = CommonNumbers.CInteger(idStr, False)

        If idInt > 0 Then

            With AddLossMgr.AddLossItem(idInt)
                literatureReference = LiteratureText(.Source, .Reference)
            End With

        End If

        If Not String.IsNullOrEmpty(literatureReference) Then ShowMessage(literatureReference, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub

    ''' <summary>
    ''' Same steps as the bends handler, for the grid of other items.
    ''' </summary>
    Private Sub IMG_Component_Others_DoubleClick(sender As Object, e As EventArgs) Handles IMG_Component_Others.DoubleClick
        Dim idInt As Integer
        Dim literatureReference As String = ""
        Dim idStr As String = CommonStrings.RightX(GRD_AddLoss_Others.RowData(GRD_AddLoss_Others.Row), 1)
        idInt = CommonNumbers.CInteger(idStr, False)

        If idInt > 0 Then

            With AddLossMgr.AddLossItem(idInt)
                literatureReference = LiteratureText(.Source, .Reference)
            End With

        End If

        If Not String.IsNullOrEmpty(literatureReference) Then ShowMessage(literatureReference, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub

    ''' <summary>
    ''' Same steps as the bends handler, for the valve grid.
    ''' </summary>
    Private Sub IMG_Component_Valves_DoubleClick(sender As Object, e As EventArgs) Handles IMG_Component_Valves.DoubleClick
        Dim idInt As Integer
        Dim literatureReference As String = ""
        Dim idStr As String = CommonStrings.RightX(GRD_AddLoss_Valves.RowData(GRD_AddLoss_Valves.Row), 1)
        idInt = CommonNumbers.CInteger(idStr, False)

        If idInt > 0 Then

            With AddLossMgr.AddLossItem(idInt)
                literatureReference = LiteratureText(.Source, .Reference)
            End With

        End If

        If Not String.IsNullOrEmpty(literatureReference) Then ShowMessage(literatureReference, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub

    ''' <summary>
    ''' Expands every row of the bends grid, then calls FilterGrid, the same call the favourites box
    ''' uses, so the grid's filtering is applied again after the expand. Checked is not tested, so
    ''' this handler also runs when the option is being cleared.
    ''' </summary>
    Private Sub OPT_GridShowAll_Bends_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridShowAll_Bends.CheckedChanged

        Dim Row As Integer
        With GRD_AddLoss_Bends
            ' The loop runs from 1 to Rows - 1, so row 0 is never changed. A grid that holds only
            ' row 0 is left as it is.
            For Row = 1 To .Rows - 1
                .IsCollapsed(Row) = False
            Next Row

        End With

        FilterGrid(GRD_AddLoss_Bends)

    End Sub

    ''' <summary>
    ''' Expands and refilters the check valve grid in the same way as the bends handler.
    ''' </summary>
    Private Sub OPT_GridShowAll_CheckValves_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridShowAll_CheckValves.CheckedChanged

        Dim Row As Integer
        With GRD_AddLoss_CheckValves
            For Row = 1 To .Rows - 1
                .IsCollapsed(Row) = False
            Next Row

        End With

        FilterGrid(GRD_AddLoss_CheckValves)

    End Sub

    ''' <summary>
    ''' Expands and refilters the entrance and exit grid.
    ''' </summary>
    Private Sub OPT_GridShowAll_EntranceExits_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridShowAll_EntranceExits.CheckedChanged

        Dim Row As Integer
        With GRD_AddLoss_EntranceExits
            For Row = 1 To .Rows - 1
                .IsCollapsed(Row) = False
            Next Row

        End With

        FilterGrid(GRD_AddLoss_EntranceExits)

    End Sub

    ''' <summary>
    ''' Expands and refilters the flange grid.
    ''' </summary>
    Private Sub OPT_GridShowAll_Flanges_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridShowAll_Flanges.CheckedChanged

        Dim Row As Integer
        With GRD_AddLoss_Flanges
            For Row = 1 To .Rows - 1
                .IsCollapsed(Row) = False
            Next Row

        End With

        FilterGrid(GRD_AddLoss_Flanges)

    End Sub

    ''' <summary>
    ''' Expands and refilters the orifice grid.
    ''' </summary>
    Private Sub OPT_GridShowAll_Orifices_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridShowAll_Orifices.CheckedChanged

        Dim Row As Integer
        With GRD_AddLoss_Orifices
            For Row = 1 To .Rows - 1
                .IsCollapsed(Row) = False
            Next Row

        End With

        FilterGrid(GRD_AddLoss_Orifices)

    End Sub

    ''' <summary>
    ''' Expands and refilters the grid of other items.
    ''' </summary>
    Private Sub OPT_GridShowAll_Others_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridShowAll_Others.CheckedChanged

        Dim Row As Integer
        With GRD_AddLoss_Others
            For Row = 1 To .Rows - 1
                .IsCollapsed(Row) = False
            Next Row

        End With

        FilterGrid(GRD_AddLoss_Others)

    End Sub

    ''' <summary>
    ''' Expands and refilters the valve grid.
    ''' </summary>
    Private Sub OPT_GridShowAll_Valves_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridShowAll_Valves.CheckedChanged

        Dim Row As Integer
        With GRD_AddLoss_Valves
            For Row = 1 To .Rows - 1
                .IsCollapsed(Row) = False
            Next Row

        End With

        FilterGrid(GRD_AddLoss_Valves)

    End Sub

    ''' <summary>
    ''' Shrinks the bends grid to its used rows through CollapseGridToUsed. All seven grids pass the
    ''' same argument set, so a change meant for every grid must be made in all seven handlers.
    ''' </summary>
    Private Sub OPT_GridCollapseToUsed_Bends_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridCollapseToUsed_Bends.CheckedChanged

        CollapseGridToUsed(GRD_AddLoss_Bends, 2, 1, "i", 1, -1)

    End Sub

    ''' <summary>
    ''' Same call as the bends handler, for the check valve grid.
    ''' </summary>
    Private Sub OPT_GridCollapseToUsed_CheckValves_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridCollapseToUsed_CheckValves.CheckedChanged

        CollapseGridToUsed(GRD_AddLoss_CheckValves, 2, 1, "i", 1, -1)

    End Sub

    Private Sub OPT_GridCollapseToUsed_EntranceExits_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridCollapseToUsed_EntranceExits.CheckedChanged

        CollapseGridToUsed(GRD_AddLoss_EntranceExits, 2, 1, "i", 1, -1)

    End Sub

    Private Sub OPT_GridCollapseToUsed_Flanges_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridCollapseToUsed_Flanges.CheckedChanged

        CollapseGridToUsed(GRD_AddLoss_Flanges, 2, 1, "i", 1, -1)

    End Sub

    Private Sub OPT_GridCollapseToUsed_Orifices_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridCollapseToUsed_Orifices.CheckedChanged

        CollapseGridToUsed(GRD_AddLoss_Orifices, 2, 1, "i", 1, -1)

    End Sub

    Private Sub OPT_GridCollapseToUsed_Others_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridCollapseToUsed_Others.CheckedChanged

        CollapseGridToUsed(GRD_AddLoss_Others, 2, 1, "i", 1, -1)

    End Sub

    Private Sub OPT_GridCollapseToUsed_Valves_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridCollapseToUsed_Valves.CheckedChanged

        ' Valve grid, with the same arguments as the other six grids.
        CollapseGridToUsed(GRD_AddLoss_Valves, 2, 1, "i", 1, -1)

    End Sub

    ''' <summary>
    ''' Collapses every row from row 1 onward. Unlike the show-all handler, it does not call
    ''' FilterGrid, so the current filtering is left as it was.
    ''' </summary>
    Private Sub OPT_GridCollapseAll_Bends_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridCollapseAll_Bends.CheckedChanged

        Dim Row As Integer
        With GRD_AddLoss_Bends
            For Row = 1 To .Rows - 1
                .IsCollapsed(Row) = True
            Next Row

        End With

    End Sub

    ''' <summary>
    ''' Collapses every row of the check valve grid, without refiltering.
    ''' </summary>
    Private Sub OPT_GridCollapseAll_CheckValves_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridCollapseAll_CheckValves.CheckedChanged

        Dim Row As Integer
        With GRD_AddLoss_CheckValves
            For Row = 1 To .Rows - 1
                .IsCollapsed(Row) = True
            Next Row

        End With

    End Sub

    ''' <summary>
    ''' Collapses every row of the entrance and exit grid.
    ''' </summary>
    Private Sub OPT_GridCollapseAll_EntranceExits_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridCollapseAll_EntranceExits.CheckedChanged

        Dim Row As Integer
        With GRD_AddLoss_EntranceExits
            For Row = 1 To .Rows - 1
                .IsCollapsed(Row) = True
            Next Row

        End With

    End Sub

    ''' <summary>
    ''' Collapses every row of the flange grid.
    ''' </summary>
    Private Sub OPT_GridCollapseAll_Flanges_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridCollapseAll_Flanges.CheckedChanged

        Dim Row As Integer
        With GRD_AddLoss_Flanges
            For Row = 1 To .Rows - 1
                .IsCollapsed(Row) = True
            Next Row

        End With

    End Sub

    ''' <summary>
    ''' Collapses every row of the orifice grid.
    ''' </summary>
    Private Sub OPT_GridCollapseAll_Orifices_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridCollapseAll_Orifices.CheckedChanged

        Dim Row As Integer
        With GRD_AddLoss_Orifices
            For Row = 1 To .Rows - 1
                .IsCollapsed(Row) = True
            Next Row

        End With

    End Sub

    ''' <summary>
    ''' Collapses every row of the grid of other items.
    ''' </summary>
    Private Sub OPT_GridCollapseAll_Others_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridCollapseAll_Others.CheckedChanged

        Dim Row As Integer
        With GRD_AddLoss_Others
            For Row = 1 To .Rows - 1
                .IsCollapsed(Row) = True
            Next Row

        End With

    End Sub

    ''' <summary>
    ''' Collapses every row of the valve grid.
    ''' </summary>
    Private Sub OPT_GridCollapseAll_Valves_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GridCollapseAll_Valves.CheckedChanged

        Dim Row As Integer
        With GRD_AddLoss_Valves
            For Row = 1 To .Rows - 1
                .IsCollapsed(Row) = True
            Next Row

        End With

    End Sub

    ''' <summary>
    ''' Passes edits on the bends grid to AddLoss_Grids_AfterEdit, together with the label that
    ''' shows this grid's total.
    ''' </summary>
    Private Sub GRD_AddLoss_Bends_AfterEdit(sender As Object, e As RowColEventArgs) Handles GRD_AddLoss_Bends.AfterEdit
        AddLoss_Grids_AfterEdit(GRD_AddLoss_Bends, LBL_TotalK_Bends)
    End Sub

    ''' <summary>
    ''' Checks the edited text before the bends grid accepts it. Empty text is replaced by 0 and
    ''' accepted. Numeric text is refused only when it is negative and in column 1: for example, -2
    ''' in column 1 is cancelled with a message, while -2 in another column passes. Non-numeric text
    ''' such as abc is refused in every column.
    ''' </summary>
    Private Sub GRD_AddLoss_Bends_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_AddLoss_Bends.ValidateEdit
        Dim message As String

        With GRD_AddLoss_Bends
            If String.IsNullOrEmpty(.EditText) Then
                .EditText = "0"
            ElseIf IsNumeric(.EditText) Then
                ' The column test applies only to the negative check. The non-numeric branch below
                ' refuses text in any column.
                If CommonNumbers.CSingle(.EditText, False, False) < 0 And e.Col = 1 Then
                    message = "The quantity cannot be negative."
                    message &= " Please enter a new quantity."
                    ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
            Else
                message = "Only real numbers are allowed for the quantity."
                message &= " Please enter a new quantity."
                ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                e.Cancel = True
                Exit Sub
            End If
        End With
        ' Reached only when no branch cancelled the edit, because each refusal sets Cancel to True
        ' and leaves through Exit Sub.
        e.Cancel = False
    End Sub

    ''' <summary>
    ''' Refilters the bends grid when its favourites box changes. It skips this while LoadFlag is
    ''' set, as it is during ResetFavoritesOnGrid.
    ''' </summary>
    Private Sub CHK_ShowFavorites_Bend_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_ShowFavorites_Bend.CheckedChanged
        If LoadFlag Then Exit Sub

        FilterGrid(GRD_AddLoss_Bends)

    End Sub
    ''' <summary>
    ''' Refilters the valve grid unless LoadFlag is set.
    ''' </summary>
    Private Sub CHK_ShowFavorites_Valve_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_ShowFavorites_Valve.CheckedChanged
        If LoadFlag Then Exit Sub

        FilterGrid(GRD_AddLoss_Valves)

    End Sub
    ''' <summary>
    ''' Refilters the check valve grid unless LoadFlag is set.
    ''' </summary>
    Private Sub CHK_ShowFavorites_CheckValve_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_ShowFavorites_CheckValve.CheckedChanged

        If LoadFlag Then Exit Sub

        FilterGrid(GRD_AddLoss_CheckValves)

    End Sub
    ''' <summary>
    ''' Refilters the orifice grid unless LoadFlag is set.
    ''' </summary>
    Private Sub CHK_ShowFavorites_Orifice_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_ShowFavorites_Orifice.CheckedChanged
        If LoadFlag Then Exit Sub

        FilterGrid(GRD_AddLoss_Orifices)

    End Sub
    ''' <summary>
    ''' Refilters the entrance and exit grid unless LoadFlag is set.
    ''' </summary>
    Private Sub CHK_ShowFavorites_Entrance_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_ShowFavorites_Entrance.CheckedChanged
        If LoadFlag Then Exit Sub

        FilterGrid(GRD_AddLoss_EntranceExits)

    End Sub
    ''' <summary>
    ''' Refilters the grid of other items unless LoadFlag is set.
    ''' </summary>
    Private Sub CHK_ShowFavorites_Other_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_ShowFavorites_Other.CheckedChanged
        If LoadFlag Then Exit Sub

        FilterGrid(GRD_AddLoss_Others)

    End Sub
    ''' <summary>
    ''' Refilters the flange grid unless LoadFlag is set.
    ''' </summary>
    Private Sub CHK_ShowFavorites_Flange_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_ShowFavorites_Flange.CheckedChanged
        If LoadFlag Then Exit Sub

        FilterGrid(GRD_AddLoss_Flanges)

    End Sub

    ''' <summary>
    ''' Asks for confirmation before saving the favourites. Button1, Yes, is the default button.
    ''' Only a No answer stops here; any other result goes on to
    ''' Write_INI_FittingAndLossesFavorites.
    ''' </summary>
    Private Sub BTN_SetAsDefault_Click(sender As Object, e As EventArgs) Handles BTN_SetAsDefault.Click
        Dim message As String
        Dim answer As DialogResult

        message = "This will overwrite any current Fitting & Losses favorite setttings."
        message &= " Are you sure you want to change the favorites?"

        answer = ShowMessage(message, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

        If answer = DialogResult.No Then
            Exit Sub
        End If

        Write_INI_FittingAndLossesFavorites()

    End Sub

    ''' <summary>
    ''' Restores the favourites and shows them. After Read_INI_FittingAndLossesFavorites(0) runs,
    ''' each grid's checkbox column is rewritten from IsFavorite and every favourites box is
    ''' checked. Each favourites handler is then called directly.
    ''' </summary>
    Private Sub BTN_UserDefault_Click(sender As Object, e As EventArgs) Handles BTN_UserDefault.Click
        Read_INI_FittingAndLossesFavorites(0)
        ResetFavoritesOnGrid(GRD_AddLoss_Bends)
        ResetFavoritesOnGrid(GRD_AddLoss_Valves)
        ResetFavoritesOnGrid(GRD_AddLoss_CheckValves)
        ResetFavoritesOnGrid(GRD_AddLoss_Orifices)
        ResetFavoritesOnGrid(GRD_AddLoss_EntranceExits)
        ResetFavoritesOnGrid(GRD_AddLoss_Others)
        ResetFavoritesOnGrid(GRD_AddLoss_Flanges)
        CHK_ShowFavorites_Bend.Checked = True
        CHK_ShowFavorites_Valve.Checked = True
        CHK_ShowFavorites_CheckValve.Checked = True
        CHK_ShowFavorites_Orifice.Checked = True
        CHK_ShowFavorites_Entrance.Checked = True
        CHK_ShowFavorites_Other.Checked = True
        CHK_ShowFavorites_Flange.Checked = True
        ' Setting Checked to True raises CheckedChanged only if the box was unchecked, so these
        ' direct calls make sure every grid is filtered. A box that was unchecked has its grid
        ' filtered twice. LoadFlag is False again at this point, so the handlers do not return
        ' early.
        CHK_ShowFavorites_Bend_CheckedChanged(CHK_ShowFavorites_Bend, New EventArgs)
        CHK_ShowFavorites_Valve_CheckedChanged(CHK_ShowFavorites_Valve, New EventArgs)
        CHK_ShowFavorites_CheckValve_CheckedChanged(CHK_ShowFavorites_CheckValve, New EventArgs)
        CHK_ShowFavorites_Orifice_CheckedChanged(CHK_ShowFavorites_Orifice, New EventArgs)
        CHK_ShowFavorites_Entrance_CheckedChanged(CHK_ShowFavorites_Entrance, New EventArgs)
        CHK_ShowFavorites_Other_CheckedChanged(CHK_ShowFavorites_Other, New EventArgs)
        CHK_ShowFavorites_Flange_CheckedChanged(CHK_ShowFavorites_Flange, New EventArgs)
    End Sub

    ''' <summary>
    ''' Sets the column 3 checkbox of each grid row to match the item's IsFavorite flag. Rows whose
    ''' RowData gives no positive ID are left alone, and so are rows whose column 3 has no checkbox.
    ''' LoadFlag is True for the whole loop and False afterwards, whatever its value on entry.
    ''' </summary>
    Private Sub ResetFavoritesOnGrid(ByRef LocalGrid As C1FlexGridClassic)
        Dim RowNumber As Integer
        Dim AddLossItemID As Integer

        ' Set so that handlers which test LoadFlag return early while the cells change.
        LoadFlag = True

        With LocalGrid
            For RowNumber = 1 To .Rows - 1

                AddLossItemID = CommonNumbers.CInteger(CommonStrings.RightX(.RowData(RowNumber), 1), False)

                ' And does not short-circuit, so the column 3 checkbox state is read even when the
                ' ID is zero. Only rows that pass both tests reach AddLossItem.
                If AddLossItemID > 0 And Not LocalGrid.Cell(CellPropertySettings.flexcpChecked, RowNumber, 3) = CellCheckedSettings.flexNoCheckbox Then
                    If AddLossMgr.AddLossItem(AddLossItemID).IsFavorite = True Then
                        LocalGrid.Cell(CellPropertySettings.flexcpChecked, RowNumber, 3) = CellCheckedSettings.flexChecked

                    Else
                        LocalGrid.Cell(CellPropertySettings.flexcpChecked, RowNumber, 3) = CellCheckedSettings.flexUnchecked

                    End If

                End If
            Next

        End With
        LoadFlag = False
    End Sub

    ''' <summary>
    ''' Keeps the quantity editor and delete button in step with the selected entry in
    ''' LST_PipeLosses. Nothing changes while LoadFlag is set.
    ''' </summary>
    Private Sub LST_PipeLosses_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LST_PipeLosses.SelectedIndexChanged

        If LoadFlag Then Exit Sub


        ' SelectedIndex is below zero when nothing is selected. The quantity box and delete button
        ' are then disabled, and the box is cleared so no earlier quantity stays on screen.
        If LST_PipeLosses.SelectedIndex < 0 Then
            TXT_EditQuant.Enabled = False
            LBL_EditQuant.Enabled = False
            TXT_EditQuant.Text = ""
            BTN_DeleteLoss.Enabled = False

            Exit Sub
        End If

        '' Set Details panel entries
        TXT_EditQuant.Enabled = True
        LBL_EditQuant.Enabled = True
        ' GetQuantity receives the list and the selected index and returns that entry's quantity
        ' for the edit box.
        TXT_EditQuant.Text = GetQuantity(LST_PipeLosses, LST_PipeLosses.SelectedIndex)
        BTN_DeleteLoss.Enabled = True

    End Sub

    Private Sub TAB_Losses_Click(sender As Object, e As EventArgs) Handles TAB_Losses.Click

    End Sub
End Class
