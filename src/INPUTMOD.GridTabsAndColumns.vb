' Builds the additional-loss columns and their cell text for the pipe loss grid, and shows the
' grid or list that belongs to the selected tab on the input and output forms. SetAddLossInfo
' fills the shared 1-based arrays AddLossCats and AddLossTypes, whose count is NumUniqueAddLoses,
' and PipeLossCellString reads one column of those arrays to total a pipe's matching losses. The
' tab routines read each page's Tag (junction and pipe tabs) or its Name (general output tab) and
' make the matching control visible; FillMDJctTransient creates the junction transient page with
' Tag -1, which SetJctGridToTab maps to the transient list. SortInputDataByTag must run before
' FillMDJctTransient, because that routine walks the junctions through JctSortedListForInput.
' Option Compare Text makes the string equality, ordering and Select Case tests below
' case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Math
Partial Module INPUTMOD


#Region "   AddLoss Variables"
#End Region

    ''' <summary>
    ''' Returns the cell text for one pipe and one loss column, where the column's category and type
    ''' come from AddLossCats(Column) and AddLossTypes(Column) as built by SetAddLossInfo. SumK is
    ''' an output: it holds the summed K of the matching losses, or -1 when any matching item has a
    ''' dynamic K.
    ''' </summary>
    Function PipeLossCellString(ByRef PipeIndex As Integer, ByVal Column As Integer, ByRef SumK As Single) As String

        Dim J, Count As Integer
        Count = 0
        ' SumK is reset here, so any value the caller passes in is discarded.
        SumK = 0
        Dim issVariable As Boolean = False
        Dim SpecK As Single

        With PipeObj(PipeIndex).AddLossObj
            For J = 1 To .NumAddLosses
                ' An entry counts only when its category equals the column's category and its type
                ' text also matches the column's type.
                If .LossCategory(J) = AddLossCats(Column) Then
                    'If we have a custom loss which is being declared as a "special loss",
                    '   we check the addloss manager for the add loss add the item in question type.
                    If .LossCategory(J) = 0 Or .LossIndex(J) = 0 Then
                        ' Entries with category 0 or no manager index are matched through the
                        ' special-category text for their LossID. Their K comes from
                        ' CalcSpecialAddLoss and is added once, not multiplied by Quantity.
                        If COMPDATA.AddLossMgr.GetAddLossCatText(CAddLoss.addlossCatEnum.addlossCatSpecial, .LossID(J)) = AddLossTypes(Column) Then
                            Count = Count + .Quantity(J)
                            SpecK = .CalcSpecialAddLoss(J)
                            SumK = SumK + SpecK
                        End If
                    Else
                        ' Indexed entries are matched by the AddLossType of the manager item that
                        ' sits at their LossIndex.
                        If COMPDATA.AddLossMgr.AddLossItem(.LossIndex(J)).AddLossType = AddLossTypes(Column) Then
                            Count = Count + .Quantity(J)
                            ' A dynamic-K item still adds to Count, but it adds nothing to SumK
                            ' and forces the "(variable)" text below.
                            If COMPDATA.AddLossMgr.AddLossItem(.LossIndex(J)).IsDynamicK = True Then
                                issVariable = True
                            Else
                                ' A fixed K is evaluated for this pipe with both extra arguments
                                ' set to zero and then scaled by Quantity. For example, Quantity 2
                                ' with K 0.5 adds 1.0 to SumK.
                                SpecK = COMPDATA.AddLossMgr.AddLossItem(.LossIndex(J)).CalcLossForItem(PipeIndex, 0.0#, 0.0#)
                                SumK = SumK + .Quantity(J) * SpecK
                            End If
                        End If
                    End If
                End If
            Next
        End With

        ' The cell is blank when nothing matched or the total K is zero, unless a dynamic item was
        ' found. Or here evaluates both operands.
        If (SumK = 0 Or Count = 0) And isSVariable = False Then
            PipeLossCellString = ""
        ElseIf isSVariable = True Then
            ' The -1 marks the total as not a fixed number for any caller that reads SumK.
            SumK = -1
            PipeLossCellString = ToSTR(Count) & " (variable)"
        ElseIf AddLossCats(Column) = CAddLoss.addlossCatEnum.addlossCatSpecial Then
            ' For the special type "Additional K" only the K total is shown, because a count is
            ' not displayed for it. Every other type shows the count and then the K, e.g. Count 2
            ' and SumK 1 give "2 (1.0)".
            If AddLossTypes(Column) = "Additional K" Then
                PipeLossCellString = "(" & Format(SumK, "###0.0#") & ")"
            Else
                PipeLossCellString = ToSTR(Count) & " (" & Format(SumK, "###0.0#") & ")"
            End If
        Else
            PipeLossCellString = ToSTR(Count) & " (" & Format(SumK, "###0.0#") & ")"
        End If
    End Function

    'PURPOSE: To determine which additional loss column types need to be displayed.  The total number of columns needed is driven by the ammount of additional losses used in the model.
    'Specifically it assembles a list of unique additional losses in memory.
    Private Sub SetAddLossInfo(ByRef LoadAllLosses As Boolean)

        ' In EXE_Mode a failing statement is skipped and execution continues at the next one, so a
        ' bad manager lookup leaves a gap instead of stopping the grid setup.
        If EXE_Mode Then On Error Resume Next

        Dim Cat, Typ, I, J, nc, NewRow As Integer
        Dim category As CAddLoss.addlossCatEnum
        Dim TypeName As String

        ' The column count is rebuilt from zero on every call. The arrays are only resized with
        ' ReDim Preserve, and index 0 is never filled.
        NumUniqueAddLoses = 0

        ' With LoadAllLosses the columns list every known type, whether or not a pipe uses it.
        ' Without it, the columns list only the category/type pairs that appear on the model's
        ' pipes.
        If LoadAllLosses = True Then
            NumUniqueAddLoses = 2
            ReDim Preserve AddLossCats(NumUniqueAddLoses)
            ReDim Preserve AddLossTypes(NumUniqueAddLoses)

            For Cat = 1 To 2
                AddLossCats(Cat) = CAddLoss.addlossCatEnum.addlossCatSpecial
            Next

            ' The first two columns are both in the special category, and their type text is taken
            ' from the loss manager.
            AddLossTypes(1) = COMPDATA.AddLossMgr.GetSpecialTypeTextFrom(800)
            AddLossTypes(2) = COMPDATA.AddLossMgr.GetAddLossCatText(CAddLoss.addlossCatEnum.addlossCatSpecial, 1)

            For category = CAddLoss.addlossCatEnum.addlossCatElbow To 7
                Dim found As Boolean = False
                ' The category object is looked up by the enum's numeric value, which is converted
                ' to text and back to an integer.
                With COMPDATA.AddLossMgr.AddLossCategory(CInteger(CStr(category), found))
                    ' Type information is loaded on demand when a category has none yet, so that
                    ' NumTypes and TypeName can be read.
                    If .NumTypes = 0 Then .SetTypeInfo()
                    NewRow = NumUniqueAddLoses
                    NumUniqueAddLoses = NumUniqueAddLoses + .NumTypes
                    ReDim Preserve AddLossCats(NumUniqueAddLoses)
                    ReDim Preserve AddLossTypes(NumUniqueAddLoses)
                    For J = 1 To .NumTypes
                        AddLossCats(NewRow + J) = category
                        AddLossTypes(NewRow + J) = .TypeName(J)
                    Next J
                End With
            Next category

        Else

            For J = 1 To MaxPipeIndex
                If PipeObj(J).AddLossObj.NumAddLosses > 0 Then
                    With PipeObj(J).AddLossObj
                        For I = 1 To .NumAddLosses
                            ' NewRow starts at 1, so a pair that sorts before every existing entry
                            ' is inserted at the front.
                            NewRow = 1
                            category = .LossCategory(I)
                            ' Special losses and unindexed losses take their type text from the
                            ' special-category lookup by LossID. The stored category is still the
                            ' loss's own LossCategory.
                            If category = CAddLoss.addlossCatEnum.addlossCatSpecial Or (.LossIndex(I) = 0) Then
                                'If we have as addloss that is specified in the addlosstypemgr for customazation.
                                TypeName = COMPDATA.AddLossMgr.GetAddLossCatText(CAddLoss.addlossCatEnum.addlossCatSpecial, .LossID(I))
                            Else
                                TypeName = COMPDATA.AddLossMgr.AddLossItem(.LossIndex(I)).AddLossType
                            End If
                            ' The loop scans from the end to keep the list sorted by category and
                            ' then by type text. A pair equal to an existing one sets NewRow to 0,
                            ' which means it is a duplicate and is not added.
                            For Typ = NumUniqueAddLoses To 1 Step -1
                                If AddLossCats(Typ) = category Then
                                    If AddLossTypes(Typ) = TypeName Then
                                        NewRow = 0
                                        Exit For
                                    ElseIf AddLossTypes(Typ) < TypeName Then
                                        ' The existing name sorts below the new one in the same
                                        ' category, so the new pair goes right after it. Larger
                                        ' names are passed over as the scan moves down.
                                        NewRow = Typ + 1
                                        Exit For
                                    End If
                                ElseIf AddLossCats(Typ) < category Then
                                    ' Example: with (1,"A") and (3,"B") listed, adding (2,"X")
                                    ' passes over row 2 (category 3), stops at row 1 (category 1),
                                    ' and sets NewRow to 2.
                                    NewRow = Typ + 1
                                    Exit For
                                End If
                            Next Typ

                            If NewRow > 0 Then
                                NumUniqueAddLoses = NumUniqueAddLoses + 1
                                ReDim Preserve AddLossCats(NumUniqueAddLoses)
                                ReDim Preserve AddLossTypes(NumUniqueAddLoses)
                                ' Entries from NewRow upward are shifted up by one, starting from
                                ' the top, so that no entry is overwritten before it has been
                                ' copied.
                                For nc = NumUniqueAddLoses - 1 To NewRow Step -1
                                    AddLossCats(nc + 1) = AddLossCats(nc)
                                    AddLossTypes(nc + 1) = AddLossTypes(nc)
                                Next
                                AddLossCats(NewRow) = category
                                AddLossTypes(NewRow) = TypeName
                            End If

                        Next I
                    End With
                End If
            Next J

        End If

        ' One more slot is added for the leading Total K column, which is added in both modes.
        NumUniqueAddLoses = NumUniqueAddLoses + 1

        ReDim Preserve AddLossCats(NumUniqueAddLoses)
        ReDim Preserve AddLossTypes(NumUniqueAddLoses)

        'Add a column for Total K
        For nc = NumUniqueAddLoses - 1 To 1 Step -1
            AddLossCats(nc + 1) = AddLossCats(nc)
            AddLossTypes(nc + 1) = AddLossTypes(nc)
        Next
        ' Category -1 marks the Total K column. All other columns move one place to the right, so
        ' column 1 is always Total K.
        AddLossCats(1) = -1
        AddLossTypes(1) = "Total K"

    End Sub

    ''' <summary>
    ''' CurrentWindow 3 selects the output form and 2 the input form. The routine only sets one
    ''' control visible and never hides the others.
    ''' </summary>
    Friend Sub SetJctGridToTab(ByRef CurrentWindow As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim pg As Integer
        Dim found As Boolean
        If CurrentWindow = 3 Then

            With FORMOutput.TAB_JunctionOutput
                If .Visible = False Then Exit Sub
                If .TabPages.Count = 0 Then Exit Sub
                pg = .SelectedIndex
                found = False
                ' The tab page's Tag text is converted to an integer code. Negative codes name
                ' fixed grids, and other values index a grid list.
                pg = CInteger(CType(.TabPages(pg).Tag, String), found)
            End With
            If pg = -1 Then
                FORMOutput.GRD_JunctionLoss.Visible = True
            ElseIf pg = -2 Then
                FORMOutput.GRD_JctComposition.Visible = True
            ElseIf pg = -5 Then
                FORMOutput.GRD_JunctionDBSource.Visible = True
            ElseIf pg = -7 Then
                FORMOutput.GRD_JunctionTransient.Visible = True
            ElseIf pg <= -300 Then
                'Constraint Grids
                pg = Abs(pg + 300)
                FORMOutput.GRDLST_JunctionConstraints(pg).Visible = True
            Else
                FORMOutput.GRDLST_JunctionOutput(pg).Visible = True
            End If

        ElseIf CurrentWindow = 2 Then

            With FORMInput.TAB_MDJunctions
                If .Visible = False Then Exit Sub
                If .TabPages.Count = 0 Then Exit Sub
                pg = .SelectedIndex
                found = False
                pg = CInteger(CType(.TabPages(pg).Tag, String), found)
            End With
            ' Positive tags index GRDLST_JunctionInput directly. The transient list, Tag -1, is
            ' shown only while XTSEnabled is set, which matches when FillMDJctTransient adds that
            ' page.
            If pg > 0 Then    'JctType
                FORMInput.GRDLST_JunctionInput(pg).Visible = True
            ElseIf XTSEnabled = True And pg = -1 Then
                FORMInput.LST_JunctionTransientInput.Visible = True
            ElseIf pg = -2 Then
                FORMInput.LST_JctRawData.Visible = True
            End If

        End If
    End Sub
    Friend Sub SetPipeGridToTab(ByRef CurrentWindow As Integer)


        If EXE_Mode Then On Error Resume Next

        Dim pg As Integer

        If CurrentWindow = 3 Then

            With FORMOutput.TAB_PipeOutput
                If .Visible = False Then Exit Sub
                If .TabPages.Count = 0 Then Exit Sub
                pg = .SelectedIndex
                Dim found As Boolean = False
                pg = CInteger(CType(.TabPages(pg).Tag, String), found)
            End With

            ' Unlike the junction tabs, most pipe output grids are also brought to the front, so
            ' the selected grid lies above other grids that share its area.
            Select Case pg
                Case 0
                    FORMOutput.GRD_PipeOutput.Visible = True
                Case -1
                    FORMOutput.GRD_PipeInternal.Visible = True
                Case -2
                    FORMOutput.GRD_PipeComposition.Visible = True
                Case -3
                    FORMOutput.GRD_PipeConstraints.Visible = True
                    FORMOutput.GRD_PipeConstraints.BringToFront()
                Case -4
                    FORMOutput.GRD_PipeOptOutput.Visible = True
                    FORMOutput.GRD_PipeOptOutput.BringToFront()
                Case -5
                    FORMOutput.GRD_PipeDBSource.Visible = True
                    FORMOutput.GRD_PipeDBSource.BringToFront()
                Case -6
                    FORMOutput.GRD_PipeHeatTransfer.Visible = True
                    FORMOutput.GRD_PipeHeatTransfer.BringToFront()
                Case -7
                    FORMOutput.GRD_TransientPipeOutput.Visible = True
                    FORMOutput.GRD_TransientPipeOutput.BringToFront()
                Case -8
                    FORMOutput.GRD_PipeSlurry.Visible = True
                    FORMOutput.GRD_PipeSlurry.BringToFront()
                Case -9
                    FORMOutput.GRD_PipeSlurryTransient.Visible = True
                    FORMOutput.GRD_PipeSlurryTransient.BringToFront()
            End Select
        ElseIf CurrentWindow = 2 Then

            With FORMInput.TAB_MDPipes
                If .Visible = False Then Exit Sub
                If .TabPages.Count = 0 Then Exit Sub
                pg = .SelectedIndex
                If pg = 0 Then pg = 1
            End With
        End If
    End Sub

    ''' <summary>
    ''' The output side chooses by tab page Name, while the input side chooses by tab position.
    ''' </summary>
    Friend Sub SetGeneralToTab(ByRef CurrentWindow As Integer)

        If EXE_Mode Then On Error Resume Next
        Dim pg, i As Integer
        If CurrentWindow = 3 Then

            With FORMOutput.TAB_GeneralOutput
                If .Visible = False Then Exit Sub
                If .TabPages.Count = 0 Then Exit Sub
                pg = .SelectedIndex
                ' SelectedIndex can be -1 when no page is selected, so the first page is used in
                ' that case.
                If pg < 0 Then pg = 0
            End With

            With FORMOutput

                Dim SearchStr As String = .TAB_GeneralOutput.TabPages(pg).Name

                ' Under Option Compare Text these names match without regard to case. A Name that
                ' is not listed leaves every control unchanged.
                Select Case (SearchStr)
                    Case "General"
                        .LST_GeneralOutput.Visible = True
                    Case "Warnings"
                        .LST_GeneralWarnings.Visible = True
                    Case "Sonic_Choking"
                        .LST_SonicChoking.Visible = True
                    Case "PFA"
                        .LST_PFA.Visible = True
                    Case "Compressor_Fan_Summary"
                        .GRDLST_Summary(1).Visible = True
                    Case "Compressor_Fan_Transient"
                        .GRDLST_Summary(2).Visible = True
                    Case "Valve_Summary"
                        .GRDLST_Summary(3).Visible = True
                    Case "Valve_Transient"
                        .GRDLST_Summary(4).Visible = True
                    Case "Heat_Exchanger_Summary"
                        .GRDLST_Summary(5).Visible = True
                    Case "Heat_Exchanger_Transient"
                        .GRDLST_Summary(6).Visible = True
                    Case "Tank_Summary"
                        .GRDLST_Summary(7).Visible = True
                    Case "Tank_Transient"
                        .GRDLST_Summary(8).Visible = True
                    Case "Junction_Deltas"
                        .GRDLST_Summary(9).Visible = True
                    Case "Solution_Balance_Summary"
                        .GRDLST_Summary(11).Visible = True
                    Case "Event_Messages_By_Jct"
                        .LST_EventMessagesByJct.Visible = True
                    Case "Event_Messages_By_Time"
                        .LST_EventMessagesByTime.Visible = True
                    Case "Cost_Report"
                        .GRD_CostReport.Visible = True
                    Case "GSC_Variables"
                        .GRD_GSCVariables.Visible = True
                    Case "GSC_Goals"
                        .GRD_GSCGoals.Visible = True
                End Select


            End With


        ElseIf CurrentWindow = 2 Then

            With FORMInput.TAB_MDGeneral
                If .Visible = False Then Exit Sub
                If .TabPages.Count = 0 Then Exit Sub
                pg = .SelectedIndex
            End With

            With FORMInput
                If pg = 0 Then
                    .LST_GeneralInput.Visible = True
                ElseIf pg = 1 Then
                    .LST_GeneralNotes.Visible = True
                ElseIf pg = 2 And GSCEnabled Then
                    .LST_GeneralGSC.Visible = True
                End If
            End With

        End If
    End Sub


    ''' <summary>
    ''' Every input container is first made visible, and the pipe or junction tabs are then hidden
    ''' when the model has no pipes or no junctions.
    ''' </summary>
    Public Sub SizeAllInputGrids()
        Dim i, JctType, Row As Integer
        I = 3

        With FORMInput

            .TAB_MDGeneral.Visible = True
            .LST_GeneralInput.Visible = True
            .LST_GeneralNotes.Visible = True
            If GSCEnabled Then .LST_GeneralGSC.Visible = True

            .TAB_MDPipes.Visible = True

            .GRD_PipeInput.Visible = True
            .GRD_PipeLossInput.Visible = True
            .LST_PipeDetail.Visible = True

            .TAB_MDJunctions.Visible = True

            For Row = 0 To CInt(.TAB_MDJunctions.TabPages.Count - 1)
                With .TAB_MDJunctions.TabPages(Row)
                    Dim found As Boolean = False
                    JctType = CInteger(CType(.Tag, String), found)
                    If JctType > 0 Then
                    End If
                End With
            Next

            If XTSEnabled Then .LST_JunctionTransientInput.Visible = True

        End With


        If MaxPipeIndex = 0 Then
            With FORMInput
                .TAB_MDPipes.Visible = False
                .GRD_PipeInput.Visible = False
                .GRD_PipeLossInput.Visible = False
                .LST_PipeDetail.Visible = False
            End With
        End If

        If MaxJctIndex = 0 Then
            With FORMInput
                .TAB_MDJunctions.Visible = False

                For JctType = 1 To 29

                    If IsJctTypeValidForApp(JctType) Then
                    End If
                Next
            End With
        End If

        ' The same border value, held in I, is applied to all three input tab strips.
        SetControlBorders(FORMInput.TAB_MDGeneral, I)
        SetControlBorders(FORMInput.TAB_MDJunctions, I)
        SetControlBorders(FORMInput.TAB_MDPipes, I)
    End Sub

    Public Sub ShowJctCols(ByRef JctType As Integer)

    End Sub


    Public Sub ShowPipeCols()

    End Sub

    Public Sub ShowPipeLossCols()

    End Sub

    Friend Sub FillMDJctTransient()

        If EXE_Mode Then On Error Resume Next

        Dim i, JctIndex As Integer
        Dim CancelFlag As Boolean
        Dim sa As String
        Dim NewPage As RENVEVIATabPage

        With FORMInput

            ' The transient page counts as present when GetTabIndex returns a positive result for
            ' the name "Junction_Transient_Data".
            Dim existingTab As Boolean = GetTabIndex(.TAB_MDJunctions, -9999, "Junction_Transient_Data") > 0

            If XTSEnabled And Not existingTab Then  'If transients defined and Transient page is not present in the tab strip
                With FORMInput.TAB_MDJunctions
                    ' The new page takes ownership of LST_JunctionTransientInput and fills it. Its
                    ' Tag of -1 is the code that SetJctGridToTab uses to show this list.
                    NewPage = New RENVEVIATabPage
                    With NewPage
                        .Name = "Junction_Transient_Data"
                        .Text = "Transient Data"
                        .Tag = ToSTR(-1)
                        .Padding = New Padding(8)
                        .Controls.Add(FORMInput.LST_JunctionTransientInput)
                        .BackColor = SystemColors.Control
                    End With
                    FORMInput.LST_JunctionTransientInput.Dock = DockStyle.Fill
                    FORMInput.LST_JunctionTransientInput.Visible = True
                    .TabPages.Add(NewPage)
                End With
            ElseIf Not XTSEnabled And existingTab Then 'if transients not there then hide the Transient page
                RemoveTabFromTabStrip(.TAB_MDJunctions, "Junction_Transient_Data")
                FORMInput.LST_JunctionTransientInput.Visible = False
            End If

            ' The list is refilled only when transients are enabled and the model has junctions.
            ' Otherwise it keeps its earlier contents.
            If XTSEnabled = False Then Exit Sub

            If MaxJctIndex = 0 Then Exit Sub

            FORMInput.LST_JunctionTransientInput.Items.Clear()

            For i = 1 To MaxJctIndex
                ' Junctions are visited in ascending junction Number through the sorted list built
                ' by SortInputDataByTag. The Values list is zero-based, hence i - 1.
                JctIndex = JctSortedListForInput.Values(i - 1)
                With JctObj(JctIndex).SpecificJunctionType
                    If .JctSupportsTransientData Then
                        sa = .GetTransientTextData()
                        If Not String.IsNullOrEmpty(sa) Then
                            ' A blank line separates each junction's block from the one before it,
                            ' and none is added before the first block.
                            If FORMInput.LST_JunctionTransientInput.Items.Count > 0 Then FORMInput.LST_JunctionTransientInput.Items.Add("") 'add an inter junction blank
                            AddStringArrayToListBox_NotAFT(FORMInput.LST_JunctionTransientInput, sa, True, False)
                        End If
                    End If
                End With
            Next

            ' The placeholder line keeps the list from appearing empty when no junction supplied
            ' transient text.
            If .LST_JunctionTransientInput.Items.Count = 0 Then
                .LST_JunctionTransientInput.Items.Add("No transient data")
            End If

        End With

    End Sub

    'Sort input data by tag values for faster access when saving data.
    Friend Sub SortInputDataByTag()

        If EXE_Mode Then On Error Resume Next

        Dim i, Typ As Integer
        ' Each sorted list maps an object's Number to its array index. SortedList.Add throws on a
        ' duplicate Number, and in EXE_Mode that statement is skipped.
        PipeSortedListForInput = New SortedList(Of Integer, Integer)
        For i = 1 To MaxPipeIndex
            PipeSortedListForInput.Add(PipeObj(i).Number, i)
        Next
        JctSortedListForInput = New SortedList(Of Integer, Integer)
        ' There are 29 per-type lists, at indices 1 to 29, so every JctType must fall in that
        ' range.
        ReDim JctSortedListByType(29)

        For Typ = 1 To 29
            JctSortedListByType(Typ) = New SortedList(Of Integer, Integer)
        Next
        For i = 1 To MaxJctIndex
            JctSortedListForInput.Add(JctObj(i).Number, i)
            Typ = JctObj(i).JctType
            JctSortedListByType(Typ).Add(JctObj(i).Number, i)
        Next

    End Sub

    Private Function TotalNumberOfJunctionParametersWritten() As Integer

    End Function

    Private Function TotalNumberOfPipeStationsWritten() As Integer

    End Function

    Friend Sub WaterhammerAssistant(Optional ByRef CancelFlag As Boolean = False, Optional ByRef AllowCancel As Boolean = False)

    End Sub
    'PURPOSE: Search a column in a grid and determine if it contains any data
    Function EmptyColumn(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Column As Integer) As Integer

        ' Returns 0 as soon as some data row has a positive number in column 0 and non-empty text
        ' in Column, and returns -1 otherwise. Row 0 is skipped.
        Dim Row As Integer
        'Value -1 is the default.
        'Value 0 is for column with data.
        EmptyColumn = -1
        With Grid1
            For Row = 1 To .Rows - 1
                ' The grid's current cell is moved to read each Text value, so the selection is
                ' left on the last cell visited.
                .Col = 0
                .Row = Row
                Dim Found As Boolean = False
                Dim HasError As Boolean = False
                ' Rows whose first cell does not parse to a number above zero are ignored, even if
                ' Column holds text.
                If CSingle(.Text, Found, HasError) > 0 Then
                    .Col = Column
                    If Not String.IsNullOrEmpty(.Text) Then EmptyColumn = 0 : Exit For

                End If
            Next Row
        End With

    End Function

End Module
