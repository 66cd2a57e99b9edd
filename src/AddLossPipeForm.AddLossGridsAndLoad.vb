' Handles the additional-loss entry screen, where quantities typed into seven category grids
' (bends, valves, check valves, orifices, entrance/exits, others, flanges) become K values summed
' per category. Each grid's Tag gives its category index into mvarTotalCatK, and column 2 of every
' data row keeps that row's current K in its cell data, which AfterEdit subtracts before adding
' the new value. BeforeEdit decides which cells can be edited and shows the item's loss model, K
' and picture, while AfterEdit updates the row, the category total and the favorite flag. A
' separate area-change panel computes a K from its option buttons and its angle and ratio combos
' through Calc_PipeAreaChange_K. Option Compare Text makes the "=" and "<>" string comparisons
' here case-insensitive.
Option Compare Text

Imports System.Drawing.Imaging
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraCharts.Wizard
Imports MatLibArrow8V
Imports System.Runtime.InteropServices

Partial Friend Class AddLossPipeForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets all eight category totals and counts, blanks the quantity and K cells of every grid,
    ''' and empties the summary lists and labels. The stored K must be zeroed along with the text,
    ''' because AfterEdit subtracts a row's stored K from the total before adding the new one, so a
    ''' leftover value would throw off the next total.
    ''' </summary>
    Private Sub ClearPreviousLists()

        Dim RowLoop As Integer

        LBL_TotalK_AreaChanges.Text = "0.0"

        ' Indices 0 to 7 match the tab Tags used as category indices; 7 is the K-values tab, whose
        ' total AfterEdit does not keep.
        For LocalTabIndex As Integer = 0 To 7
            mvarTotalCatK(LocalTabIndex) = 0.0#
            mvarCatCount(LocalTabIndex) = 0
        Next LocalTabIndex

        'Clear Grids:
        With GRD_AddLoss_Bends
            ' Row 0 is the header. Columns 1 (quantity) and 2 (K) are cleared on every data row, and
            ' the stored K is reset to 0.
            For RowLoop = 1 To .Rows - 1
                .set_TextMatrix(RowLoop, 1, "")
                .set_TextMatrix(RowLoop, 2, "")
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, RowLoop, 2) = 0
            Next RowLoop
        End With
        With GRD_AddLoss_Valves
            For RowLoop = 1 To .Rows - 1
                .set_TextMatrix(RowLoop, 1, "")
                .set_TextMatrix(RowLoop, 2, "")
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, RowLoop, 2) = 0
            Next RowLoop
        End With
        With GRD_AddLoss_CheckValves
            For RowLoop = 1 To .Rows - 1
                .set_TextMatrix(RowLoop, 1, "")
                .set_TextMatrix(RowLoop, 2, "")
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, RowLoop, 2) = 0
            Next RowLoop
        End With
        With GRD_AddLoss_Orifices
            For RowLoop = 1 To .Rows - 1
                .set_TextMatrix(RowLoop, 1, "")
                .set_TextMatrix(RowLoop, 2, "")
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, RowLoop, 2) = 0
            Next RowLoop
        End With
        With GRD_AddLoss_EntranceExits
            For RowLoop = 1 To .Rows - 1
                .set_TextMatrix(RowLoop, 1, "")
                .set_TextMatrix(RowLoop, 2, "")
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, RowLoop, 2) = 0
            Next RowLoop
        End With
        With GRD_AddLoss_Others
            For RowLoop = 1 To .Rows - 1
                .set_TextMatrix(RowLoop, 1, "")
                .set_TextMatrix(RowLoop, 2, "")
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, RowLoop, 2) = 0
            Next RowLoop
        End With
        With GRD_AddLoss_Flanges
            ' The Flanges grid has its quantity and K columns cleared, and its stored K reset to 0.
            For RowLoop = 1 To .Rows - 1
                .set_TextMatrix(RowLoop, 1, "")
                .set_TextMatrix(RowLoop, 2, "")
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, RowLoop, 2) = 0
            Next RowLoop
        End With

        'Summary page
        LST_PipeLosses.BindStart()
        LST_PipeLosses.BindEnd()

        LST_Summary.BindStart()
        LST_Summary.BindEnd()

        TXT_AdditionalLoss.Text = ""
        LBL_TotalLossFactor.Text = "0.0"

    End Sub

    ''' <summary>
    ''' Any angle change recomputes the area-change K shown in LBL_LossK_AreaChanges.
    ''' </summary>
    Private Sub CMB_AreaChangeAngle_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_AreaChangeAngle.SelectedIndexChanged
        CurrentAC_K()
    End Sub

    Private Sub CMB_AreaChangeAreaRatio_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_AreaChangeAreaRatio.SelectedIndexChanged
        ' SelectedIndex is -1 when no ratio is selected, and the K is then left as it is rather
        ' than computed from ratio text that is not in the list.
        If CMB_AreaChangeAreaRatio.SelectedIndex < 0 Then Exit Sub
        CurrentAC_K()
    End Sub

    Private Sub CMB_OtherTypes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_OtherTypes.SelectedIndexChanged
        Dim Selected_val As Integer
        ' The value bound to the chosen combo entry is passed with the Others grid to
        ' ShowTypesFromCombo.
        Selected_val = CMB_OtherTypes.AFTListSelectedValue
        ShowTypesFromCombo(GRD_AddLoss_Others, Selected_val)

    End Sub

    Private Sub CMB_ValveTypes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_ValveTypes.SelectedIndexChanged
        Dim Selected_val As Integer
        Selected_val = CMB_ValveTypes.AFTListSelectedValue
        ShowTypesFromCombo(GRD_AddLoss_Valves, Selected_val)

    End Sub

    ''' <summary>
    ''' The abrupt shape uses a fixed 180 degree angle, and other shapes read the angle combo. The
    ''' checked option picks model 1 to 4 for Calc_PipeAreaChange_K. For models 3 and 4, whose
    ''' ratios are above 1, the result is divided by the ratio squared. With ratio 2.00 and a
    ''' returned 0.60, 0.60 / 4 gives 0.15, shown as "0.15". If no option is checked, localacK stays
    ''' 0 and "0.00" is shown.
    ''' </summary>
    Private Sub CurrentAC_K()

        Dim Local_acAngle As Single
        Dim Local_acRatio As Single
        Dim localacK As Single

        If OPT_Shape_Abrupt.Checked = True Then
            Local_acAngle = 180.0#
        Else
            Local_acAngle = CSingle(CMB_AreaChangeAngle.Text, False, False)
        End If

        Local_acRatio = CSingle(CMB_AreaChangeAreaRatio.Text, False, False)

        If OPT_AreaChangeType_Cont_to_SmallArea.Checked = True Then
            ' CInt loses nothing here, because the listed angles are whole multiples of 5 and the
            ' abrupt case is 180.
            localacK = Calc_PipeAreaChange_K(1, CInt(Local_acAngle), Local_acRatio)
        ElseIf OPT_AreaChangeType_Exp_to_PipeArea.Checked = True Then
            localacK = Calc_PipeAreaChange_K(2, CInt(Local_acAngle), Local_acRatio)
        ElseIf OPT_AreaChangeType_Cont_to_PipeArea.Checked = True Then
            localacK = Calc_PipeAreaChange_K(3, CInt(Local_acAngle), Local_acRatio) / (Local_acRatio ^ 2)
        ElseIf OPT_AreaChangeType_Exp_to_LargerArea.Checked = True Then
            localacK = Calc_PipeAreaChange_K(4, CInt(Local_acAngle), Local_acRatio) / (Local_acRatio ^ 2)
        End If
        LBL_LossK_AreaChanges.Text = Format(localacK, "###0.00")

    End Sub

    ''' <summary>
    ''' The Cancelled flag is cleared each time the form is activated, and the wait cursor is
    ''' replaced by the default one.
    ''' </summary>
    Private Sub AddLossPipeForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Cancelled = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub AddLossPipeForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If (eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K) Then

        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            ' F1 runs the help button's click handler as if the button had been pressed.
            BTN_Help_Click(BTN_Help, New System.EventArgs()) 'help
            KeyCode = 0
        End If
    End Sub

    ''' <summary>
    ''' The four area-change images are added in resource order 00 to 03, so an image's index in
    ''' IML_AreaChange equals its resource suffix. The ratio list is filled for whichever
    ''' area-change option is checked at load time, and then all seven category grids are sized with
    ''' the same arguments.
    ''' </summary>
    Private Sub AddLossPipeForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        SetFonts(Me)
        IML_AreaChange.Images.Clear()
        IML_AreaChange.Images.Add(My.Resources.AddLoss_AreaChange00)
        IML_AreaChange.Images.Add(My.Resources.AddLoss_AreaChange01)
        IML_AreaChange.Images.Add(My.Resources.AddLoss_AreaChange02)
        IML_AreaChange.Images.Add(My.Resources.AddLoss_AreaChange03)

        ' In EXE mode, a runtime error in the rest of this handler is skipped and execution moves
        ' to the next statement. The image loading above runs before this line, so errors there
        ' are still raised.
        If GlobalMod.EXE_Mode Then On Error Resume Next

        '--- set form default
        CommonControls.SetFormStyles(Me, 0)
        '--- load the data

        LoadACAreaRatio()

        '--- Center the form
        CenterForm(Me)

        SetListTabs()
        TAB_Losses.SelectedIndex = 0
        _FRM_TabFolder_0.Enabled = True
        SizeGridGeneric(GRD_AddLoss_Bends, 10, 0, False, False)
        SizeGridGeneric(GRD_AddLoss_CheckValves, 10, 0, False, False)
        SizeGridGeneric(GRD_AddLoss_EntranceExits, 10, 0, False, False)
        SizeGridGeneric(GRD_AddLoss_Flanges, 10, 0, False, False)
        SizeGridGeneric(GRD_AddLoss_Orifices, 10, 0, False, False)
        SizeGridGeneric(GRD_AddLoss_Others, 10, 0, False, False)
        SizeGridGeneric(GRD_AddLoss_Valves, 10, 0, False, False)

    End Sub

    ''' <summary>
    ''' Reads the K from a list item whose name holds tab-separated fields: the K is the text
    ''' between the last two tabs. For "A&lt;tab&gt;0.30&lt;tab&gt;K" (length 8), Place scans back
    ''' from 7 to the tab at 6, and Start scans back from 5 to the tab at 1. Substring(1, 5) is
    ''' "&lt;tab&gt;0.30", and Trim turns it into "0.30", so the result is 0.30.
    ''' </summary>
    Private Function Get_K(ByRef List1 As AFTListBox, ByVal Index As Integer) As Single

        Dim ItemName As String
        Dim Start As Integer
        Dim Place As Integer

        ' A negative index returns the Single default of 0.
        If Index < 0 Then Exit Function

        ItemName = List1.AFTList(Index).Name.Trim

        Start = ItemName.Length - 1
        Place = ItemName.Length - 1
        If Start = -1 Then Exit Function

        ' take out K, fT, etc
        Do Until (ItemName.Substring(Place, 1) = vbTab) Or (Place = 1)
            Place = Place - 1
        Loop

        ' The second scan starts just left of the last tab and looks for the tab before it.
        Start = Place - 1
        Do Until (ItemName.Substring(Start, 1) = vbTab) Or (Start = 0)
            Start = Start - 1
        Loop

        ' If no earlier tab is found, the scan ends at 0 and the item is taken to have no K.
        If Start < 1 Then
            'no k found
            Get_K = 0.0#
            Exit Function
        End If

        ' The substring begins on the earlier tab itself, and Trim removes that tab along with any
        ' padding.
        ItemName = ItemName.Substring(Start, Place - Start).Trim

        '--- report the k value found
        Get_K = CSingle(ItemName, False, False)

    End Function

    ''' <summary>
    ''' The grid's Tag is its category index. An edit in column 3 only sets or clears IsFavorite on
    ''' the item whose type comes from the row data. For other columns, the row's old stored K is
    ''' taken off the category total and the new K (per-item K times quantity) is added back. If the
    ''' total is 1.50, the row held 0.60, and the quantity goes from 2 to 3 with a per-item K of
    ''' 0.30, the total becomes 1.50 - 0.60 + 0.90 = 1.80.
    ''' </summary>
    Private Sub AddLoss_Grids_AfterEdit(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef LocalLabel As System.Windows.Forms.Label)

        Dim LocalTabIndex As Integer
        Dim CatCount As Integer
        Dim LossK As Single
        Dim LossType As Integer

        If GlobalMod.EXE_Mode Then On Error Resume Next

        LocalTabIndex = CInt(LocalGrid.Tag)

        If (LocalGrid.Col = 3) Then
            'e.g. favorites column.

            LossType = CInteger(RightX(LocalGrid.get_RowData(LocalGrid.Row), 1), False)
            ' A type of 0 means the row has no item, so the favorite flag is left untouched.
            If LossType > 0 Then
                If LocalGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, LocalGrid.Row, 3) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                    AddLossMgr.AddLossItem(LossType).IsFavorite = True
                Else
                    AddLossMgr.AddLossItem(LossType).IsFavorite = False
                End If
            End If

            Exit Sub
        End If

        '--- update K
        If LocalTabIndex = 7 Then 'K-values tab

        Else
            ' Taking the previous contribution off first keeps the total equal to the sum of the
            ' stored K values in column 2, whether the quantity grows, shrinks or is cleared.
            mvarTotalCatK(LocalTabIndex) = mvarTotalCatK(LocalTabIndex) - LocalGrid.get_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, LocalGrid.Row, 2)

            If Not String.IsNullOrEmpty(LocalGrid.get_TextMatrix(LocalGrid.Row, 1)) Then
                CatCount = CInteger(LocalGrid.get_TextMatrix(LocalGrid.Row, 1), False)
            Else
                CatCount = 0
            End If

            '--- store quantity
            If CatCount > 0 Then
                LossType = CInteger(RightX(LocalGrid.get_RowData(LocalGrid.Row), 1), False)

                ' Items with a dynamic K get special text in place of a number and store 0, so
                ' they add nothing to the category total.
                If AddLossMgr.AddLossItem(LossType).IsDynamicK Then
                    'Darby 3K
                    LocalGrid.set_TextMatrix(LocalGrid.Row, 2, COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, False)))
                    LocalGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, LocalGrid.Row, 2) = 0

                Else
                    ' CalcLossForItem gives the K for one item at the current PipeDiameter, which
                    ' is then scaled by the quantity.
                    LossK = AddLossMgr.AddLossItem(LossType).CalcLossForItem(-1, PipeDiameter, 0)
                    LossK = LossK * CatCount

                    LocalGrid.set_TextMatrix(LocalGrid.Row, 2, Format(LossK, "###0.00"))
                    LocalGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, LocalGrid.Row, 2) = LossK
                    mvarTotalCatK(LocalTabIndex) = mvarTotalCatK(LocalTabIndex) + LossK
                End If
            Else
                ' An empty, zero or negative quantity blanks the row; its old K was already taken
                ' off the total above.
                LocalGrid.set_TextMatrix(LocalGrid.Row, 1, "")
                If LocalTabIndex <> 7 Then
                    LocalGrid.set_TextMatrix(LocalGrid.Row, 2, "")
                    LocalGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, LocalGrid.Row, 2) = 0
                End If
                ' The 3K fields of the selected tab are hidden; when hiding, the loss index
                ' argument is not read.
                ShowHide3KLossFields(False, TAB_Losses.SelectedTab.Tag, LossType)
            End If

            '--- display K total for current section
            LocalLabel.Text = Format(mvarTotalCatK(LocalTabIndex), "###0.00")
        End If

        ' RecalcCount runs after every edit outside the favorites column, including edits on the
        ' K-values tab.
        RecalcCount(LocalGrid)
    End Sub

    ''' <summary>
    ''' Only the Bends, Valves and CheckValves tabs have 3K fields, and tabs are matched by their
    ''' position in TAB_Losses.TabPages, so any other index changes nothing. Showing fills the three
    ''' value labels from LossValue, LossValue2 and LossValue3, and hiding blanks them.
    ''' </summary>
    Private Sub ShowHide3KLossFields(ByRef Show3KControls As Boolean, ByRef LocalTabIndex As Integer, ByRef LocalLossIndex As Integer)
        If Show3KControls Then
            If LocalTabIndex = TAB_Losses.TabPages.IndexOf(TAB_Bends) Then
                LBL_K1_Bends.Visible = True
                LBL_Ki_Bends.Visible = True
                LBL_Kd_Bends.Visible = True
                LBL_LossK1_Bends.Visible = True
                LBL_LossKi_Bends.Visible = True
                LBL_LossKd_Bends.Visible = True
                LBL_LossK1_Bends.Text = AddLossMgr.AddLossItem(LocalLossIndex).LossValue
                LBL_LossKi_Bends.Text = AddLossMgr.AddLossItem(LocalLossIndex).LossValue2
                LBL_LossKd_Bends.Text = AddLossMgr.AddLossItem(LocalLossIndex).LossValue3
            ElseIf LocalTabIndex = TAB_Losses.TabPages.IndexOf(TAB_Valves) Then
                LBL_K1_Valves.Visible = True
                LBL_Ki_Valves.Visible = True
                LBL_Kd_Valves.Visible = True
                LBL_LossK1_Valves.Visible = True
                LBL_LossKi_Valves.Visible = True
                LBL_LossKd_Valves.Visible = True
                LBL_LossK1_Valves.Text = AddLossMgr.AddLossItem(LocalLossIndex).LossValue
                LBL_LossKi_Valves.Text = AddLossMgr.AddLossItem(LocalLossIndex).LossValue2
                LBL_LossKd_Valves.Text = AddLossMgr.AddLossItem(LocalLossIndex).LossValue3
            ElseIf LocalTabIndex = TAB_Losses.TabPages.IndexOf(TAB_CheckValves) Then
                LBL_K1_CheckValves.Visible = True
                LBL_Ki_CheckValves.Visible = True
                LBL_Kd_CheckValves.Visible = True
                LBL_LossK1_CheckValves.Visible = True
                LBL_LossKi_CheckValves.Visible = True
                LBL_LossKd_CheckValves.Visible = True
                LBL_LossK1_CheckValves.Text = AddLossMgr.AddLossItem(LocalLossIndex).LossValue
                LBL_LossKi_CheckValves.Text = AddLossMgr.AddLossItem(LocalLossIndex).LossValue2
                LBL_LossKd_CheckValves.Text = AddLossMgr.AddLossItem(LocalLossIndex).LossValue3
            End If
        Else
            If LocalTabIndex = TAB_Losses.TabPages.IndexOf(TAB_Bends) Then
                LBL_K1_Bends.Visible = False
                LBL_Ki_Bends.Visible = False
                LBL_Kd_Bends.Visible = False
                LBL_LossK1_Bends.Visible = False
                LBL_LossKi_Bends.Visible = False
                LBL_LossKd_Bends.Visible = False
                LBL_LossK1_Bends.Text = ""
                LBL_LossKi_Bends.Text = ""
                LBL_LossKd_Bends.Text = ""
            ElseIf LocalTabIndex = TAB_Losses.TabPages.IndexOf(TAB_Valves) Then
                LBL_K1_Valves.Visible = False
                LBL_Ki_Valves.Visible = False
                LBL_Kd_Valves.Visible = False
                LBL_LossK1_Valves.Visible = False
                LBL_LossKi_Valves.Visible = False
                LBL_LossKd_Valves.Visible = False
                LBL_LossK1_Valves.Text = ""
                LBL_LossKi_Valves.Text = ""
                LBL_LossKd_Valves.Text = ""
            ElseIf LocalTabIndex = TAB_Losses.TabPages.IndexOf(TAB_CheckValves) Then
                LBL_K1_CheckValves.Visible = False
                LBL_Ki_CheckValves.Visible = False
                LBL_Kd_CheckValves.Visible = False
                LBL_LossK1_CheckValves.Visible = False
                LBL_LossKi_CheckValves.Visible = False
                LBL_LossKd_CheckValves.Visible = False
                LBL_LossK1_CheckValves.Text = ""
                LBL_LossKi_CheckValves.Text = ""
                LBL_LossKd_CheckValves.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' A cell can be edited only if its row data starts with "i" (either case, under Option Compare
    ''' Text) and ends in a nonzero type. Even then, only column 1 (quantity) and column 3
    ''' (favorite) allow editing. Edit_K_Flowrate separately controls whether the item's model
    ''' label, K and picture are shown. It is true for columns other than 3 on every tab except
    ''' Flanges. The tab index here comes from the selected tab's Tag, not from the grid's Tag.
    ''' </summary>
    Private Sub AddLoss_Grids_BeforeEdit(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef LocalLabel_ItemLoss As Label, ByRef LocalLabel_LossK As Label, _
    ByRef LocalImage As PictureBox, ByRef AllowEdit As Boolean)

        Dim LocalTabIndex As Integer
        Dim LossType As Integer
        Dim Edit_K_Flowrate As Boolean

        If GlobalMod.EXE_Mode Then On Error Resume Next

        LocalTabIndex = CInt(TAB_Losses.SelectedTab.Tag)

        ' Rows whose data does not start with "i" get no editing and no item details.
        If LocalGrid.get_RowData(LocalGrid.Row).Substring(0, 1) <> "i" Then
            AllowEdit = False
            Edit_K_Flowrate = False
        Else
            LossType = CInteger(RightX(LocalGrid.get_RowData(LocalGrid.Row), 1), False)
            If LossType = 0 Then
                AllowEdit = False
                Edit_K_Flowrate = False
            Else
                If LocalGrid.Col = 1 Then
                    AllowEdit = True
                    If LocalTabIndex = TAB_Losses.TabPages.IndexOf(TAB_Flanges) Then
                        Edit_K_Flowrate = False
                    Else
                        Edit_K_Flowrate = True
                    End If
                ElseIf LocalGrid.Col = 3 Then
                    AllowEdit = True
                    Edit_K_Flowrate = False
                Else
                    AllowEdit = False
                    If LocalTabIndex = TAB_Losses.TabPages.IndexOf(TAB_Flanges) Then
                        Edit_K_Flowrate = False
                    Else
                        Edit_K_Flowrate = True
                    End If
                End If
            End If
        End If

        If Edit_K_Flowrate Then
            With AddLossMgr.AddLossItem(LossType)
                ' The label prefix names the loss model. Models with a fixed K show the per-item K
                ' from CalcLossForItem, Darby 3K shows "Calculated" along with its three K fields,
                ' and any other model shows "N/A".
                Select Case .LossModelType
                    Case lossModelEnum.lossModelKConstant
                        LocalLabel_ItemLoss.Text = "K:"
                        LocalLabel_LossK.Text = Format(.CalcLossForItem(-1, PipeDiameter, 0), "###0.00")
                        ShowHide3KLossFields(False, LocalTabIndex, LossType)
                    Case lossModelEnum.lossModelCraneSmthBend, lossModelEnum.lossModelKdivfT
                        LocalLabel_ItemLoss.Text = "K(fT):"
                        LocalLabel_LossK.Text = Format(.CalcLossForItem(-1, PipeDiameter, 0), "###0.00")
                        ShowHide3KLossFields(False, LocalTabIndex, LossType)
                    Case lossModelEnum.lossModelKvsD
                        LocalLabel_ItemLoss.Text = "K(D):"
                        LocalLabel_LossK.Text = Format(.CalcLossForItem(-1, PipeDiameter, 0), "###0.00")
                        ShowHide3KLossFields(False, LocalTabIndex, LossType)
                    Case lossModelEnum.lossModelKvsDdivfT
                        LocalLabel_ItemLoss.Text = "K(D,fT):"
                        LocalLabel_LossK.Text = Format(.CalcLossForItem(-1, PipeDiameter, 0), "###0.00")
                        ShowHide3KLossFields(False, LocalTabIndex, LossType)
                    Case lossModelEnum.lossModelDarby3K
                        LocalLabel_ItemLoss.Text = "K(flowrate)"
                        LocalLabel_LossK.Text = "Calculated"
                        ShowHide3KLossFields(True, LocalTabIndex, LossType)
                    Case Else
                        LocalLabel_ItemLoss.Text = "K(flowrate)"
                        LocalLabel_LossK.Text = "N/A"
                        ShowHide3KLossFields(False, LocalTabIndex, LossType)
                End Select
            End With

            LocalLabel_ItemLoss.Visible = True
            LocalLabel_LossK.Visible = True

            ' change image on screen
            Select Case AddLossMgr.AddLossItem(LossType).Source
                ' Only items from the three literature sources get a picture, chosen by
                ' ChangeImage from the item ID and the tab; items from any other source have the
                ' picture hidden.
                Case CAddLoss.addlossSourceEnum.addlossSourceCrane, CAddLoss.addlossSourceEnum.addlossSourceIdelchik, CAddLoss.addlossSourceEnum.addlossSourceMiller
                    ChangeImage(AddLossMgr.AddLossItem(LossType).ID, LocalTabIndex)
                Case Else
                    LocalImage.Visible = False
            End Select
        Else
            LocalLabel_ItemLoss.Visible = False
            LocalLabel_LossK.Visible = False
            LocalImage.Visible = False
        End If

    End Sub

    '--- update the literature info field
    Private Function LiteratureText(ByVal SourceType As CAddLoss.addlossSourceEnum, ByVal PageNumber As String) As String

        ' Builds the citation text for the item's source, with the trimmed page or reference text
        ' inserted. A source that matches no case returns Nothing.
        Select Case SourceType
            Case CAddLoss.addlossSourceEnum.addlossSourceCrane
                LiteratureText = "Crane Technical Paper No. 410, Page " & PageNumber.Trim & ", Crane Co., Joliet, IL, USA, 1991"

            Case CAddLoss.addlossSourceEnum.addlossSourceIdelchik
                LiteratureText = "I.E. Idelchik, Handbook of Hydraulic Resistance, 3rd Ed., Page " & PageNumber.Trim & ", CRC Press, Boca Raton, FL, USA, 1994"

            Case CAddLoss.addlossSourceEnum.addlossSourceMiller
                LiteratureText = "D.S. Miller, Internal Flow Systems, 2nd Ed., Page " & PageNumber.Trim & ", Gulf Publishing, Houston, TX, USA, 1990"

            Case CAddLoss.addlossSourceEnum.addlossSourceUser
                LiteratureText = "User loss data, Reference " & PageNumber.Trim

        End Select

    End Function

    ''' <summary>
    ''' Lists angles 5 to 175 in steps of 5, which makes 35 entries, and selects 5. 180 is not
    ''' listed, because CurrentAC_K sets 180 itself for the abrupt shape.
    ''' </summary>
    Private Sub LoadACAngles()

        Dim AngleIndex As Integer

        CMB_AreaChangeAngle.BindStart()

        For AngleIndex = 5 To 175 Step 5
            CMB_AreaChangeAngle.AFTListAdd(ToSTR(AngleIndex), -1)
        Next AngleIndex

        CMB_AreaChangeAngle.BindEnd()

        CMB_AreaChangeAngle.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' The two contraction-to-small and expansion-to-pipe options list ratios 0.05 to 0.95 (19
    ''' entries) and select 0.95. The other two list 1.05 to 2.00 by 0.05, then 2.10 to 4.00 by 0.1,
    ''' then 4.25 to 10.00 by 0.25 (64 entries), and select 1.05. Each upper bound sits just above
    ''' the last wanted value, so rounding that builds up in the Single loop counter cannot drop
    ''' that value.
    ''' </summary>
    Private Sub LoadACAreaRatio()

        Dim RatioIndex As Single

        CMB_AreaChangeAreaRatio.BindStart()
        If OPT_AreaChangeType_Cont_to_SmallArea.Checked Or OPT_AreaChangeType_Exp_to_PipeArea.Checked Then
            For RatioIndex = 0.05 To 0.96 Step 0.05
                CMB_AreaChangeAreaRatio.AFTListAdd(Format(RatioIndex, "0.00"), -1)
            Next
            CMB_AreaChangeAreaRatio.BindEnd()
            CMB_AreaChangeAreaRatio.SelectedIndex = CMB_AreaChangeAreaRatio.AFTList.Count - 1
        ElseIf OPT_AreaChangeType_Cont_to_PipeArea.Checked Or OPT_AreaChangeType_Exp_to_LargerArea.Checked Then
            For RatioIndex = 1.05 To 2.01 Step 0.05
                CMB_AreaChangeAreaRatio.AFTListAdd(Format(RatioIndex, "0.00"), -1)
            Next
            For RatioIndex = 2.1 To 4.01 Step 0.1
                CMB_AreaChangeAreaRatio.AFTListAdd(Format(RatioIndex, "0.00"), -1)
            Next
            For RatioIndex = 4.25 To 10.01 Step 0.25
                CMB_AreaChangeAreaRatio.AFTListAdd(Format(RatioIndex, "0.00"), -1)
            Next
            CMB_AreaChangeAreaRatio.BindEnd()
            CMB_AreaChangeAreaRatio.SelectedIndex = 0
        End If

    End Sub
End Class
