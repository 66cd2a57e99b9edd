' Fills the Model Data input form: the optional pipe elevation grid, the junction grids (one tab
' page per junction type), clipboard copy from the focused grid or list, and a colour for each
' scenario depth. Tab pages are added to or removed from FORMInput's tab strips based on
' COMPDATA.MDPref settings and on whether any rows result. A grid's RowData maps each row back to
' a JctObj ID, so a single-row refresh needs the grid to have been fully filled first. When
' EXE_Mode is set, On Error Resume Next lets a failing statement be skipped and the routine carry
' on. Option Compare Text makes string comparisons here case-insensitive, including the loss-type
' match.
Option Compare Text

Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid
Imports System.Runtime.InteropServices
Imports System.Text
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraTab
Imports DevExpress.XtraTreeList
Imports DevExpress.Office.Utils
Imports DevExpress.XtraNavBar
Imports System.Drawing
Imports DevExpress.XtraEditors.Repository
Imports Northwoods.Go

Partial Module INPUTMOD

    ''' <summary>
    ''' Rebuilds the pipe elevation grid from PipeObj and shows it on its own "Pipe_Elevations" tab,
    ''' or removes that tab when the preference is off. For each pipe listed, it adds a title row, a
    ''' start row and one row per length segment.
    ''' </summary>
    Private Sub FillOrHidePipeElevations()

        If EXE_Mode Then On Error Resume Next

        'hide the grid until the elevations are shown
        FORMInput.GRD_PipeElevation.Visible = False
        ' Resetting to one row drops the previous pipes but keeps row 0 as the header, and four
        ' columns match the four tab-separated fields of every AddItem string below.
        FORMInput.GRD_PipeElevation.Rows = 1
        FORMInput.GRD_PipeElevation.Cols = 4

        Dim PipeIndex As Integer
        Dim SegmentIndex As Integer
        Dim RowIdx As Integer = 0
        Dim PipeElevID As Integer
        Dim show_row As Boolean
        Dim pipe_elevation_tab_exists As Boolean
        Dim TempLength As Single
        Dim RowTitle As String
        Dim ThisTab As RENVEVIATabPage
        Dim form_parent As InputForm

        ' The tab's presence is captured here, before any tab is added, and the final removal
        ' check at the end of the routine reads this same value.
        If FORMInput.TAB_MDPipes.TabPages.Contains(FORMInput.TAB_MDPipes.TabPageFromKey("Pipe_Elevations")) Then
            pipe_elevation_tab_exists = True
        Else
            pipe_elevation_tab_exists = False
        End If
        ' Style above zero adds the tab if it is missing, or only shows the grid if the tab is
        ' there; with style 0 and an existing tab the tab is dropped and nothing is filled. With
        ' style 0 and no tab, the loop still runs, but no Case matches, so no rows are added.
        If COMPDATA.MDPref.PipeElevStyle > 0 And pipe_elevation_tab_exists = False Then

            ThisTab = New RENVEVIATabPage
            With ThisTab
                .Name = "Pipe_Elevations"
                .Text = "Pipe Elevations"
                .Tag = ToSTR(3)
                .Padding = New System.Windows.Forms.Padding(8)
                ' Adding the grid to the new page's Controls is what places it on the tab.
                .Controls.Add(FORMInput.GRD_PipeElevation)
                .BackColor = System.Drawing.SystemColors.Control
            End With

            FORMInput.TAB_MDPipes.TabPages.Add(ThisTab)
            FORMInput.GRD_PipeElevation.Visible = True

        ElseIf COMPDATA.MDPref.PipeElevStyle > 0 And pipe_elevation_tab_exists = True Then
            FORMInput.GRD_PipeElevation.Visible = True
        ElseIf (COMPDATA.MDPref.PipeElevStyle = 0 Or MaxPipeIndex = 0) And pipe_elevation_tab_exists = True Then
            form_parent = FORMInput
            With form_parent
                RemoveTabFromTabStrip(.TAB_MDPipes, "Pipe_Elevations")
            End With
            FORMInput.GRD_PipeElevation.Visible = False
            Exit Sub
        End If

        With FORMInput.GRD_PipeElevation
            .Dock = System.Windows.Forms.DockStyle.Fill
            .InitRENVEVIAGrid(FORMInput.Name, True)

            For PipeIndex = 1 To MaxPipeIndex
                ' The sorted list's Values are zero-based, so pipe number 1 reads entry 0, and
                ' each value is the PipeObj ID.
                PipeElevID = PipeSortedListForInput.Values(PipeIndex - 1)
                'do some processing here to figure out if you should show the
                'elevations of this pipe or not
                If PipeObj(PipeElevID).ShowInModelData = 0 Then
                    Continue For
                Else
                    show_row = False
                    ' Style 1 shows pipes with more than one segment. Style 2 also shows a
                    ' single-segment pipe whose start elevation differs from its last segment's
                    ' end elevation. Style 3 shows every pipe marked for model data.
                    Select Case COMPDATA.MDPref.PipeElevStyle
                        Case 1
                            If PipeObj(PipeElevID).NumLengthSegments > 1 Then
                                show_row = True
                            End If
                        Case 2
                            If PipeObj(PipeElevID).NumLengthSegments > 1 Or PipeObj(PipeElevID).BeginElevation <> PipeObj(PipeElevID).LengthSegmentEndElev(PipeObj(PipeElevID).NumLengthSegments) Then
                                show_row = True
                            End If
                        Case 3
                            show_row = True
                    End Select
                    If show_row Then

                        RowIdx += 1
                        ' The header text is written only for the first pipe that is shown. Each
                        ' later pipe first gets a bottom border under the current last row, which
                        ' separates it from the pipe above.
                        If RowIdx = 1 Then
                            .TextMatrix(0, 1) = "Length" & vbCrLf & "Along Pipe"
                            .TextMatrix(0, 2) = "Length" & vbCrLf & "of Segement"
                            .TextMatrix(0, 3) = "Elevation" & vbCrLf
                            .RowHeight(0) = 29
                        Else
                            .DrawBottomBorder(.Rows - 1, 0, .Rows - 1, .Cols - 1, 1)
                        End If
                        ' Title row: the pipe's name in column 0 and the units under each of the
                        ' three data columns.
                        RowTitle = PipeObj(PipeElevID).NumberAndName(True, 1, True)
                        RowTitle = RowTitle & vbTab & "(" & PipeObj(PipeElevID).LengthUnits & ")"
                        RowTitle = RowTitle & vbTab & "(" & PipeObj(PipeElevID).LengthUnits & ")"
                        RowTitle = RowTitle & vbTab & "(" & PipeObj(PipeElevID).ElevationUnits & ")"
                        .AddItem(RowTitle)
                        .InitCellDataStructForRow(.Rows - 1)
                        'add new pipe here
                        RowTitle = ""
                        ' Start row: length 0, no segment length, and the pipe's begin elevation.
                        RowTitle = RowTitle & vbTab & "0"
                        RowTitle = RowTitle & vbTab & "n/a"
                        RowTitle = RowTitle & vbTab & PipeObj(PipeElevID).BeginElevation
                        .AddItem(RowTitle)
                        .InitCellDataStructForRow(.Rows - 1)
                        TempLength = 0
                        ' TempLength adds up the segment lengths. Segments of 10 and 15 give rows
                        ' 10/10/end elevation 1 and 25/15/end elevation 2.
                        For SegmentIndex = 1 To PipeObj(PipeElevID).NumLengthSegments
                            TempLength = TempLength + PipeObj(PipeElevID).LengthSegmentLength(SegmentIndex)
                            RowTitle = vbTab & ToSTR(TempLength) _
                                & vbTab & PipeObj(PipeElevID).LengthSegmentLength(SegmentIndex) _
                                & vbTab & PipeObj(PipeElevID).LengthSegmentEndElev(SegmentIndex)
                            .AddItem(RowTitle)
                            .InitCellDataStructForRow(.Rows - 1)
                        Next SegmentIndex

                    End If
                End If

            Next PipeIndex

            ' Column sizing and alignment run only when at least one pipe produced rows.
            If RowIdx > 0 Then
                .AutoSizeCols()
                With FORMInput
                    SetGridColAlignment(.GRD_PipeElevation, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, 0, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom)
                    For col As Integer = 1 To .GRD_PipeElevation.Cols - 1
                        SetGridColAlignment(.GRD_PipeElevation, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom)
                    Next
                End With

            End If

            ' Row and Col of -1 leave no cell selected, and TopRow/LeftCol scroll back to the
            ' first scrollable cell.
            .Row = -1
            .Col = -1

            .TopRow = 1
            .LeftCol = 1

        End With


        ' The tab is removed when no pipe qualified and the tab existed on entry.
        If RowIdx = 0 And pipe_elevation_tab_exists = True Then
            form_parent = FORMInput
            With form_parent
                RemoveTabFromTabStrip(.TAB_MDPipes, "Pipe_Elevations")
            End With
            FORMInput.GRD_PipeElevation.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Finds the add-loss column whose category and type both match, scanning from index 2. It
    ''' returns the first match, or 0 when none matches or NumUniqueAddLoses is below 2; with Option
    ''' Compare Text the type match ignores case.
    ''' </summary>
    Private Function GetAddLossColumn(ByRef LocalCategory As CAddLoss.addlossCatEnum, ByRef LocalAddLossType As String) As Integer
        Dim Index As Integer
        Dim Answer As Integer = 0
        For Index = 2 To NumUniqueAddLoses
            If LocalCategory = AddLossCats(Index) AndAlso LocalAddLossType = AddLossTypes(Index) Then
                Answer = Index
                Exit For
            End If
        Next Index
        Return Answer

    End Function
    ''' <summary>
    ''' Picks a row colour from how far the shown scenario sits from the workspace scenario level.
    ''' Depth d is WorkspaceScenarioLevel minus the number of path separators in ShowScenarioPath;
    ''' colours are indexed from 1 to NumScenarioColors.
    ''' </summary>
    Private Function GetScenarioColorToUse(ByRef ShowScenarioPath As String, ByRef WorkspaceScenarioLevel As Integer) As System.Drawing.Color
        Dim PathDepthForShow As Integer
        Dim PathDepthForShowColor As Integer
        Dim find_the_text As String

        If COMPDATA.MDPref.NumScenarioColors = 0 Then
            ' Returning Nothing from a Color function yields the default, empty Color, which
            ' callers receive as "no colour".
            Return Nothing
        Else
            find_the_text = COMPDATA.ScenarioMgr.ScenarioPathSeparator
            PathDepthForShow = CountCharacterOccurence(ShowScenarioPath, find_the_text)
            PathDepthForShowColor = WorkspaceScenarioLevel - PathDepthForShow

            If PathDepthForShowColor > 0 And COMPDATA.MDPref.NumScenarioColors = 1 Then
                Return Nothing
            ElseIf PathDepthForShowColor <= 0 Or COMPDATA.MDPref.NumScenarioColors = 1 Then
                Return COMPDATA.MDPref.ScenarioColors(COMPDATA.MDPref.NumScenarioColors)
            ElseIf PathDepthForShowColor <= COMPDATA.MDPref.NumScenarioColors - 1 Then
                Return COMPDATA.MDPref.ScenarioColors(COMPDATA.MDPref.NumScenarioColors - PathDepthForShowColor)
            Else
                ' Deeper levels cycle through colours N-1 down to 1. With N = 4, d = 4 gives (3
                ' Mod 3) = 0, so colour 3, and d = 5 gives 1, so colour 2.
                PathDepthForShowColor = ((PathDepthForShowColor - 1) Mod (COMPDATA.MDPref.NumScenarioColors - 1))
                PathDepthForShowColor = COMPDATA.MDPref.NumScenarioColors - 1 - PathDepthForShowColor
                If PathDepthForShowColor > 0 Then
                    Return COMPDATA.MDPref.ScenarioColors(PathDepthForShowColor)
                Else
                    Return COMPDATA.MDPref.ScenarioColors(1)
                End If
            End If

        End If
    End Function

    Public Sub ModelDataToolbar_Click(ByRef Index As Object)


    End Sub
    Friend Sub LoadLumpPipes(ByRef LocalList As Object, ByVal SelectObjects As Boolean)

    End Sub

    ''' <summary>
    ''' Makes the Model Data tabs, grids and lists visible again. Junction grids are shown only for
    ''' types valid for the application, and the GSC and transient lists only when those features
    ''' are enabled.
    ''' </summary>
    Public Sub ClearModelInput()
        If EXE_Mode Then On Error Resume Next
        Dim Index As Integer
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
            For Index = 1 To NumJctTypes
                If Not IsJctTypeValidForApp(Index) Then
                    'NoOp
                Else
                    .GRDLST_JunctionInput(Index).Visible = True
                End If
            Next Index
            If XTSEnabled Then .LST_JunctionTransientInput.Visible = True

            .LST_JctRawData.Visible = True
        End With

    End Sub

    ''' <summary>
    ''' Copies the selection of the last active input control to the clipboard as text. A grid
    ''' yields tab-separated cells with CRLF row ends; a list box yields its selected items, one per
    ''' line.
    ''' </summary>
    Public Sub InputEditCopy()
        If EXE_Mode Then On Error Resume Next
        Dim Row As Integer
        Dim Col As Integer
        Dim LastRow As Integer
        Dim LastCol As Integer
        Dim r2 As Integer
        Dim c2 As Integer
        Dim Text As New StringBuilder
        Dim RENVEVIAList As ListBox
        Dim TargetTextBox As C1FlexGridClassic

        If TypeOf (FORMInput.ActiveControlLast) Is C1FlexGridClassic Then
            TargetTextBox = CType(FORMInput.ActiveControlLast, C1FlexGridClassic)
        Else
            TargetTextBox = Nothing
        End If
        If TargetTextBox IsNot Nothing Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            With TargetTextBox
                r2 = .Row
                LastRow = .RowSel
                ' A selection running from row 1 to the last row is widened to include header row
                ' 0, and likewise column 0 when columns 1 to the last are selected. This is how a
                ' full-grid selection also copies the headings and row titles.
                If r2 = 1 And LastRow = .Rows - 1 Then r2 = 0
                c2 = .Col
                LastCol = .ColSel
                If c2 = 1 And LastCol = .Cols - 1 Then c2 = 0
                For Row = r2 To LastRow
                    ' Hidden rows are left out, so the copied block matches what the user sees.
                    If .RowHidden(Row) Then
                        'NoOp row is ==Hidden
                    Else
                        For Col = c2 To LastCol
                            If Row = 0 Then
                                ' Header cells can hold line breaks, like the two-line headings
                                ' used in these grids. They are passed through RemoveNotesCRLF
                                ' with a space so that each heading stays on one pasted line.
                                Text.Append(RemoveNotesCRLF(.TextMatrix(Row, Col), " ", True))
                            Else
                                Text.Append(.TextMatrix(Row, Col))
                            End If
                            If Col < LastCol Then
                                Text.Append(vbTab)
                            Else
                                Text.Append(vbCrLf)
                            End If
                        Next Col
                    End If
                Next Row
            End With
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ElseIf TypeOf (FORMInput.ActiveControlLast) Is System.Windows.Forms.ListBox Then
            RENVEVIAList = CType(FORMInput.ActiveControlLast, System.Windows.Forms.ListBox)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            With RENVEVIAList
                For Row = 0 To .Items.Count - 1
                    If .SelectedIndices.Contains(Row) Then
                        Text.Append(.Items(Row).ToString & vbCrLf)
                    End If
                Next Row
            End With
        End If
        ' The clipboard is cleared even when nothing was copied. SetText is called only for
        ' non-empty text, because SetText rejects an empty string with an exception.
        My.Computer.Clipboard.Clear()
        If Text.Length > 0 Then
            My.Computer.Clipboard.SetText(Text.ToString)
        End If
        FORMWorkspace.UndoFlag = editEnum.EditCopy
    End Sub


    '************************************************************************************
    'Purpose: Fill input grid
    '************************************************************************************
    Public Sub FillMDJctGrid(ByRef JctType As Integer, ByRef RowFill As Integer)
        ' JctType 0 means every junction type, with the tab pages rebuilt; otherwise only that
        ' type is handled. RowFill 0 refills whole grids; otherwise only that row of the type's
        ' grid is refreshed.
        Dim Index As Integer
        Dim Index2 As Integer
        Dim Start As Integer
        ' These arrays are used from index 1 to NumJctTypes, in step with the 1-based junction
        ' type numbers.
        Dim ScenarioTagList(NumJctTypes) As String
        Dim ScenarioTagType(NumJctTypes) As Integer
        Dim MaxScenarios As Integer
        Dim ScenarioColor As System.Drawing.Color
        Dim SpecialColor As System.Drawing.Color
        Dim work_return_address_IDnum As Integer
        Dim JctObjIndex As Integer
        Dim label_text As String
        Dim tab_name As String
        Dim new_inp_tab_page As RENVEVIATabPage

        'Set MDJunctionGrid Properties
        If EXE_Mode Then On Error Resume Next
        If JctType = 0 Then
            Start = 1
            MaxScenarios = NumJctTypes
        Else
            Start = JctType
            MaxScenarios = JctType
            Index = JctType
        End If

        If JctType = 0 Then
            For Index2 = 1 To NumJctTypes
                ScenarioTagList(Index2) = COMPDATA.JunctionTypeText(Index2)
                ScenarioTagType(Index2) = Index2
            Next Index2

            ' Sorts the type names, carrying the type numbers along, so the tabs added below
            ' appear in name order while each still knows its type number.
            Call CommonSort.Sort_String_Array_With_LongData(ScenarioTagList, ScenarioTagType, NumJctTypes)

            'add the junctions to the tab, if they have not been
            'already added to the tab
            With FORMInput.TAB_MDJunctions
                ' The tab control stays hidden from the page rebuild until the grids are filled,
                ' and it is shown again further down.
                .Visible = False
                .TabPages.Clear()
                JctObjIndex = 0
                For Index2 = 1 To NumJctTypes
                    If IsJctTypeValidForApp(ScenarioTagType(Index2)) Then
                        If IsAtleastOneShown(ScenarioTagType(Index2), 2) Then
                            'junction type is shown and should go
                            'in the form of the user.

                            'set up a new tab page for the junction
                            new_inp_tab_page = New RENVEVIATabPage

                            ' The page name is the type text with "_Table" added and spaces turned
                            ' into underscores. The removal step below builds the same name to
                            ' find this page.
                            tab_name = ScenarioTagList(Index2) & "_Table"
                            tab_name = ReplaceStringWithString(tab_name, " ", "_", False)

                            'set up the tab page
                            With new_inp_tab_page
                                .Name = tab_name
                                .Text = ScenarioTagList(Index2)
                                ' Tag holds the junction type number of the page.
                                .Tag = ToSTR(ScenarioTagType(Index2))
                                .Padding = New System.Windows.Forms.Padding(8)
                                .Controls.Add(FORMInput.GRDLST_JunctionInput(ScenarioTagType(Index2)))
                                .BackColor = System.Drawing.SystemColors.Control
                                FORMInput.GRDLST_JunctionInput(ScenarioTagType(Index2)).Visible = True
                            End With
                            FORMInput.GRDLST_JunctionInput(ScenarioTagType(Index2)).Dock = System.Windows.Forms.DockStyle.Fill

                            .TabPages.Add(new_inp_tab_page)
                        End If

                    End If

                Next Index2
            End With
        End If

        'if rowfill is 0 then you need to fill in all of the grids
        'else you just need to fill in the row of interest
        If RowFill = 0 Then
            ' Fills each valid type's grid when at least one of its junctions is shown in model
            ' data. The second loop then decides per grid whether its tab stays.
            For Index = Start To MaxScenarios
                If IsJctTypeValidForApp(Index) Then
                    If IsAtleastOneShown(Index, 2) Then
                        Call FillMDGridForType(Index, FORMInput.GRDLST_JunctionInput(Index), RowFill)
                    End If
                End If
            Next Index

            FORMInput.TAB_MDJunctions.Visible = True
            For Index = Start To MaxScenarios
                If IsJctTypeValidForApp(Index) Then
                    If IsAtleastOneShown(Index, 2) Then
                        ' A grid with no more than one column received no data columns, so its tab
                        ' page is removed instead of being shown.
                        If FORMInput.GRDLST_JunctionInput(Index).Cols > 1 Then
                            ' Changed data is marked over the whole grid (row 0) only in the
                            ' ancestors display mode.
                            If COMPDATA.MDPref.DataChangeType > 0 _
                                And COMPDATA.MDPref.MDDisplayType = COMPDATA.MDDisplayTypeEnum.mddisplaytypeAncentors Then
                                Call ShowDataChangesOnGrid(FORMInput.GRDLST_JunctionInput(Index), 0, SpecialColor)
                            End If
                            FORMInput.GRDLST_JunctionInput(Index).Visible = True
                        Else
                            'remove the tab from the parent tab control
                            label_text = COMPDATA.JunctionTypeText(Index) & "_Table"
                            label_text = ReplaceStringWithString(label_text, " ", "_", False)

                            With FORMInput
                                RemoveTabFromTabStrip(.TAB_MDJunctions, label_text)
                            End With

                        End If
                    End If
                End If
                ' Each grid in the range, including those skipped above, has its selection cleared
                ' and is scrolled back to its first cell.
                If FORMInput.GRDLST_JunctionInput.Count > 0 Then
                    If Not FORMInput.GRDLST_JunctionInput(Index) Is Nothing Then
                        With FORMInput.GRDLST_JunctionInput(Index)
                            .Row = -1
                            .Col = -1
                            .TopRow = 1
                            .LeftCol = 1
                        End With
                    End If
                End If
            Next Index

        Else
            ' RowData of the row holds the junction ID written when the grid was filled. An ID of
            ' zero or less means the row has no junction, and nothing is redrawn.
            work_return_address_IDnum = CInt(FORMInput.GRDLST_JunctionInput(Index).RowData(RowFill))
            If work_return_address_IDnum > 0 Then
                If JctObj(work_return_address_IDnum).ShowInModelData <> False Then
                    Select Case COMPDATA.MDPref.MDDisplayType
                        Case COMPDATA.MDDisplayTypeEnum.mddisplaytypeCurrentOnly
                            ' In current-only mode the row is refilled with an empty scenario name
                            ' and its title cell is centred.
                            JctObj(work_return_address_IDnum).FillMDGrid(JctType, RowFill, FORMInput.GRDLST_JunctionInput(Index), RowFill, "")
                            SetGridCellAlignment(FORMInput.GRDLST_JunctionInput(Index), C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, RowFill, 0)
                        Case COMPDATA.MDDisplayTypeEnum.mddisplaytypeAncentors
                            ' Ancestors mode refills with the active scenario's name and
                            ' left-aligns the title cell. It also colours the row's data cells
                            ' with the last scenario colour, or white when no scenario colours are
                            ' set.
                            JctObj(work_return_address_IDnum).FillMDGrid(JctType, RowFill, FORMInput.GRDLST_JunctionInput(Index), RowFill, COMPDATA.ScenarioMgr.ActiveScenario.Name)
                            SetGridCellAlignment(FORMInput.GRDLST_JunctionInput(Index), C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, RowFill, 0)

                            With FORMInput.GRDLST_JunctionInput(Index)
                                If COMPDATA.MDPref.NumScenarioColors > 0 Then
                                    ScenarioColor = COMPDATA.MDPref.ScenarioColors(COMPDATA.MDPref.NumScenarioColors)
                                Else
                                    ScenarioColor = System.Drawing.Color.White
                                End If

                                'Set Cell Color for each column
                                SetGridCellColor(FORMInput.GRDLST_JunctionInput(Index), ScenarioColor, RowFill, 1, RowFill, .Cols - 1)

                                ' The separator border is drawn under every row except the grid's
                                ' last one.
                                If RowFill < .Rows - 1 Then
                                    .DrawBottomBorder(RowFill, 1, RowFill, .Cols - 1, 1)
                                End If
                            End With


                            If COMPDATA.MDPref.DataChangeType > 0 Then

                                Call ShowDataChangesOnGrid(FORMInput.GRDLST_JunctionInput(Index), RowFill, ScenarioColor)
                            End If

                    End Select

                End If
            End If
            With FORMInput.GRDLST_JunctionInput(Index)
                .Row = -1
                .Col = -1
                .TopRow = 1
                .LeftCol = 1
            End With
        End If

        ' Runs after both the full and the single-row path.
        Call SetJctGridToTab(2)
    End Sub

    ''' <summary>
    ''' True when at least one junction of the type is shown in model data. Every caller passes 2 for
    ''' the second argument and the code shows nothing that tells values apart, so it is taken and
    ''' not used.
    ''' </summary>
    Private Function IsAtleastOneShown(ByVal JctType As Integer, ByVal ShowKind As Integer) As Boolean
        Dim i As Integer
        ' Returns on the first matching junction; with MaxJctIndex 0 the loop is skipped and the
        ' result is False.
        For i = 1 To MaxJctIndex
            If JctObj(i).JctType = JctType AndAlso CBool(JctObj(i).ShowInModelData) Then Return True
        Next i
        Return False
    End Function

End Module
