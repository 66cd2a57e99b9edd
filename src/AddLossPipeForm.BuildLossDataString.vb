' Turns the user's choices in the additional-loss dialog into one space-separated loss data
' string, and manages the summary list, the initial load and the list tab stops.
' BuildLossDataString walks the category grids, then the pipe loss list, then the free
' additional-loss box, adding one colon-separated entry for each selected item. SetInitialInfo
' clears and refills the lists, restores any saved LossDataString, and then rebuilds the summary.
' The summary's selection state controls whether BTN_DeleteSummary is enabled.
Option Compare Text

Partial Friend Class AddLossPipeForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid entries are written as "id:qty". Pipe loss and additional-loss entries carry four
    ''' fields. For example, a bend row "i3" with quantity 2 whose item has ID 105, plus an
    ''' additional loss of 0.5, could give "105:2 800:1:0.5:-1".
    ''' </summary>
    Friend Function BuildLossDataString() As String
        ' When EXE_Mode is set, runtime errors are skipped and execution continues with the next
        ' statement, so a bad row does not abort the string. Otherwise errors propagate to the
        ' caller.
        If GlobalMod.EXE_Mode Then On Error Resume Next
        Dim index As Integer, category As Integer
        Dim LDS As String
        Dim Pattern As CAddLoss.addlossCatEnum
        Dim addlossID As Integer

        LDS = ""


        ' Categories are visited in the enum's numeric order up to 7, not in the order of the Case
        ' blocks below. Categories whose count in mvarCatCount is not above zero are skipped
        ' without reading their grid.
        For Pattern = CAddLoss.addlossCatEnum.addlossCatElbow To 7
            If (mvarCatCount(Pattern) > 0) Then
                With Me


                    Select Case Pattern
                        Case CAddLoss.addlossCatEnum.addlossCatChkValve
                            ' Row 0 is skipped, so only rows from 1 up are read. Column 1 holds
                            ' the quantity, and rows whose quantity is not above zero produce
                            ' nothing.
                            For index = 1 To GRD_AddLoss_CheckValves.Rows - 1
                                If CommonNumbers.CInteger(GRD_AddLoss_CheckValves.TextMatrix(index, 1)) > 0 Then

                                    ' Because of Option Compare Text, this test also matches an
                                    ' upper-case "I". Rows whose RowData does not start with that
                                    ' letter are ignored.
                                    If GRD_AddLoss_CheckValves.RowData(index).Substring(0, 1) = "i" Then

                                        ' Only the last character of RowData is used as the item
                                        ' index, so "i3" selects AddLossItem(3). The grid's item
                                        ' ID, not the row index, goes into the string.
                                        category = CommonNumbers.CInteger(CommonStrings.RightX(CStr(GRD_AddLoss_CheckValves.RowData(index)), 1))

                                        addlossID = COMPDATA.AddLossMgr.AddLossItem(category).ID
                                        Dim qty As Integer = CommonNumbers.CInteger(GRD_AddLoss_CheckValves.TextMatrix(index, 1))

                                        ' A space is added only between entries, so the string
                                        ' never starts with a separator.
                                        If Not String.IsNullOrEmpty(LDS) Then LDS = LDS & " "

                                        LDS = LDS & CommonStrings.ToSTR(addlossID) & ":" & CommonStrings.ToSTR(qty)

                                    End If
                                End If
                            Next index


                        ' Same steps as the check valve grid, applied to the bends grid.
                        Case CAddLoss.addlossCatEnum.addlossCatElbow
                            For index = 1 To GRD_AddLoss_Bends.Rows - 1
                                If CommonNumbers.CInteger(GRD_AddLoss_Bends.TextMatrix(index, 1)) > 0 Then

                                    If GRD_AddLoss_Bends.RowData(index).Substring(0, 1) = "i" Then

                                        category = CommonNumbers.CInteger(CommonStrings.RightX(CStr(GRD_AddLoss_Bends.RowData(index)), 1))

                                        addlossID = COMPDATA.AddLossMgr.AddLossItem(category).ID
                                        Dim qty As Integer = CommonNumbers.CInteger(GRD_AddLoss_Bends.TextMatrix(index, 1))

                                        If Not String.IsNullOrEmpty(LDS) Then LDS = LDS & " "

                                        LDS = LDS & CommonStrings.ToSTR(addlossID) & ":" & CommonStrings.ToSTR(qty)

                                    End If
                                End If
                            Next index


                        ' Same per-row rule: a positive quantity and an "i" RowData prefix produce
                        ' an "id:qty" entry.
                        Case CAddLoss.addlossCatEnum.addlossCatEntExit
                            For index = 1 To GRD_AddLoss_EntranceExits.Rows - 1
                                If CommonNumbers.CInteger(GRD_AddLoss_EntranceExits.TextMatrix(index, 1)) > 0 Then

                                    If GRD_AddLoss_EntranceExits.RowData(index).Substring(0, 1) = "i" Then

                                        category = CommonNumbers.CInteger(CommonStrings.RightX(CStr(GRD_AddLoss_EntranceExits.RowData(index)), 1))

                                        addlossID = COMPDATA.AddLossMgr.AddLossItem(category).ID
                                        Dim qty As Integer = CommonNumbers.CInteger(GRD_AddLoss_EntranceExits.TextMatrix(index, 1))

                                        If Not String.IsNullOrEmpty(LDS) Then LDS = LDS & " "

                                        LDS = LDS & CommonStrings.ToSTR(addlossID) & ":" & CommonStrings.ToSTR(qty)

                                    End If
                                End If
                            Next index


                        ' Flange rows are handled the same way, and the index again comes from the
                        ' last character of RowData.
                        Case CAddLoss.addlossCatEnum.addlossCatFlange
                            For index = 1 To GRD_AddLoss_Flanges.Rows - 1
                                If CommonNumbers.CInteger(GRD_AddLoss_Flanges.TextMatrix(index, 1)) > 0 Then

                                    If GRD_AddLoss_Flanges.RowData(index).Substring(0, 1) = "i" Then

                                        category = CommonNumbers.CInteger(CommonStrings.RightX(CStr(GRD_AddLoss_Flanges.RowData(index)), 1))

                                        addlossID = COMPDATA.AddLossMgr.AddLossItem(category).ID
                                        Dim qty As Integer = CommonNumbers.CInteger(GRD_AddLoss_Flanges.TextMatrix(index, 1))

                                        If Not String.IsNullOrEmpty(LDS) Then LDS = LDS & " "

                                        LDS = LDS & CommonStrings.ToSTR(addlossID) & ":" & CommonStrings.ToSTR(qty)

                                    End If
                                End If
                            Next index


                        ' Orifice rows follow the same pattern as the other category grids.
                        Case CAddLoss.addlossCatEnum.addlossCatOrifice
                            For index = 1 To GRD_AddLoss_Orifices.Rows - 1
                                If CommonNumbers.CInteger(GRD_AddLoss_Orifices.TextMatrix(index, 1)) > 0 Then

                                    If GRD_AddLoss_Orifices.RowData(index).Substring(0, 1) = "i" Then

                                        category = CommonNumbers.CInteger(CommonStrings.RightX(CStr(GRD_AddLoss_Orifices.RowData(index)), 1))

                                        addlossID = COMPDATA.AddLossMgr.AddLossItem(category).ID
                                        Dim qty As Integer = CommonNumbers.CInteger(GRD_AddLoss_Orifices.TextMatrix(index, 1))

                                        If Not String.IsNullOrEmpty(LDS) Then LDS = LDS & " "

                                        LDS = LDS & CommonStrings.ToSTR(addlossID) & ":" & CommonStrings.ToSTR(qty)

                                    End If
                                End If
                            Next index


                        ' The catch-all category uses the same row filter and entry format.
                        Case CAddLoss.addlossCatEnum.addlossCatOther
                            For index = 1 To GRD_AddLoss_Others.Rows - 1
                                If CommonNumbers.CInteger(GRD_AddLoss_Others.TextMatrix(index, 1)) > 0 Then

                                    If GRD_AddLoss_Others.RowData(index).Substring(0, 1) = "i" Then

                                        category = CommonNumbers.CInteger(CommonStrings.RightX(CStr(GRD_AddLoss_Others.RowData(index)), 1))

                                        addlossID = COMPDATA.AddLossMgr.AddLossItem(category).ID
                                        Dim qty As Integer = CommonNumbers.CInteger(GRD_AddLoss_Others.TextMatrix(index, 1))

                                        If Not String.IsNullOrEmpty(LDS) Then LDS = LDS & " "

                                        LDS = LDS & CommonStrings.ToSTR(addlossID) & ":" & CommonStrings.ToSTR(qty)

                                    End If
                                End If
                            Next index


                        ' Valve rows are handled last within the Select, but their place in the
                        ' output still follows the enum order.
                        Case CAddLoss.addlossCatEnum.addlossCatValve
                            For index = 1 To GRD_AddLoss_Valves.Rows - 1
                                If CommonNumbers.CInteger(GRD_AddLoss_Valves.TextMatrix(index, 1)) > 0 Then

                                    If GRD_AddLoss_Valves.RowData(index).Substring(0, 1) = "i" Then

                                        category = CommonNumbers.CInteger(CommonStrings.RightX(CStr(GRD_AddLoss_Valves.RowData(index)), 1))

                                        addlossID = COMPDATA.AddLossMgr.AddLossItem(category).ID
                                        Dim qty As Integer = CommonNumbers.CInteger(GRD_AddLoss_Valves.TextMatrix(index, 1))

                                        If Not String.IsNullOrEmpty(LDS) Then LDS = LDS & " "

                                        LDS = LDS & CommonStrings.ToSTR(addlossID) & ":" & CommonStrings.ToSTR(qty)

                                    End If
                                End If
                            Next index

                    End Select
                End With
            End If
        Next

        If LST_PipeLosses.AFTList.Count > 0 Then 'at least 1 loss
            With LST_PipeLosses

                ' Each pipe loss adds "value:qty:angle:ratio". The angle and ratio are parsed out
                ' of the item's display name and written with CDecimalWrite.
                For index = 0 To .AFTList.Count - 1
                    If Not String.IsNullOrEmpty(LDS) Then
                        LDS &= " "

                    End If
                    LDS = LDS & CommonStrings.ToSTR(LST_PipeLosses.AFTList(index).Value)

                    LDS = LDS & ":" & CommonStrings.ToSTR(PIPEMod.GetQuantity(LST_PipeLosses, index))

                    LDS = LDS & ":" & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(PIPEMod.GetAngleInStr(LST_PipeLosses.AFTList(index).Name)))
                    LDS = LDS & ":" & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(PIPEMod.GetARInStr(LST_PipeLosses.AFTList(index).Name)))
                Next index
            End With
        End If

        ' The free additional-loss entry is added only when the text converts to a positive
        ' number, so blank or zero adds nothing.
        If CommonNumbers.CSingle(TXT_AdditionalLoss.Text) > 0 Then
            If Not String.IsNullOrEmpty(LDS) Then
                LDS &= " "

            End If
            ' The fixed code 800 marks this entry. Quantity and angle placeholders keep it in the
            ' same four-field shape as the pipe loss entries.
            LDS = LDS & CommonStrings.ToSTR(800)

            LDS = LDS & ":1" ' have to include value for qty
            LDS = LDS & ":" & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(CommonNumbers.CSingle(TXT_AdditionalLoss.Text)))
            LDS = LDS & ":-1" ' have to include value for angle
        End If

        ' An empty string is returned when nothing is selected in any source.
        BuildLossDataString = LDS

    End Function


    ''' <summary>
    ''' Delete starts disabled until a summary row is selected. The total comes from SumAllCategoryK
    ''' and is shown with the "Fixed" format, which gives two decimal places.
    ''' </summary>
    Private Sub LoadSummaryData()
        Dim totK As Single

        BTN_DeleteSummary.Enabled = False

        LoadDataIntoSummary()

        totK = SumAllCategoryK()

        LBL_TotalLossFactor.Text = Format(totK, "Fixed")
    End Sub

    Private Sub LST_Summary_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_Summary.EnabledChanged

    End Sub

    Private Sub LST_Summary_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Summary.SelectedIndexChanged

        ' Selection is checked only once the list is bound. A row counts as selected only with a
        ' non-empty name and a non-negative value.
        If Not IsNothing(LST_Summary.DataSource) Then
            If (String.IsNullOrEmpty(LST_Summary.AFTListSelectedNameText) OrElse LST_Summary.AFTListSelectedValue < 0) Then ' no item selected

                BTN_DeleteSummary.Enabled = False
            Else

                BTN_DeleteSummary.Enabled = True

            End If

        End If


    End Sub

    Private Sub LST_Summary_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Summary.DoubleClick
        ' A double-click hands the summary list to PIPEMod.SwitchAddLossTab.
        PIPEMod.SwitchAddLossTab(LST_Summary)
    End Sub


    ''' <summary>
    ''' The order matters. Lists are cleared and reloaded before any saved string is applied, and
    ''' the summary is built last so that it shows the restored entries.
    ''' </summary>
    Friend Sub SetInitialInfo()
        If GlobalMod.EXE_Mode Then On Error Resume Next
        ClearPreviousLists()
        LoadDataIntoLists()



        ' A previous loss string is restored only when one exists, so a fresh dialog starts with
        ' empty selections.
        If Not String.IsNullOrEmpty(LossDataString) Then
            SetPreviousData()
        End If


        ' The selection is cleared so that no summary row starts selected and delete stays
        ' disabled.
        LST_Summary.SelectedIndex = -1
        BTN_DeleteSummary.Enabled = False

        LoadSummaryData()

    End Sub

    Private Sub SetListTabs()
        ' The array holds three stop positions (indexes 0 to 2) and is reused for both lists.
        Dim StopIndex(2) As Integer
        Dim R As Integer

        ' Case 315302 - adjust the Tabs
        StopIndex(0) = 260
        StopIndex(1) = 305
        StopIndex(2) = 330

        ' The pipe loss list gets the first set of stops, and the summary list gets wider ones
        ' below.
        R = CommonControls.SetTabStopsInAFTListBox(LST_PipeLosses, StopIndex)

        StopIndex(0) = 300
        StopIndex(1) = 345
        StopIndex(2) = 385

        R = CommonControls.SetTabStopsInAFTListBox(LST_Summary, StopIndex)

    End Sub



End Class
