' Lets the user choose the interior length-segment points of one pipe at which to split it, and
' name a new junction for each chosen point. SetupFormForSplitPipeIntermediateElev checks that
' both end junctions have elevations, then fills parallel lists with one entry per segment index
' and shows only the interior indices as grid rows, so grid row i always matches list index i.
' Checkbox handlers keep IsChecked in step with the grid's check cells. OK gathers the checked
' rows and passes them to the SplitPipeIntermediateElev_* helpers, undoing the work if they report
' 1. Export writes the grid as CSV and Import rebuilds the lists and grid from such a file. Option
' Compare Text makes the = and <> string tests below case-insensitive.
Option Compare Text

Partial Public Class GridInfoForm

#Region " Variables "

    ''' <summary>
    ''' Zero means no help topic, and BTN_Help_Click ignores the click until setup assigns a
    ''' positive topic.
    ''' </summary>
    Private HelpTopic As Integer = 0
    ''' <summary>
    ''' Shadows the form's own DialogResult property inside this class. BTN_Cancel_Click therefore
    ''' sets this field, while BTN_OK_Click reaches the form's property through MyBase.
    ''' </summary>
    Private DialogResult As DialogResult

    ''' <summary>
    ''' Every handler branches on FormUsage with Select Case, so it has one branch per usage value.
    ''' A usage with no Case arm would make those handlers do nothing.
    ''' </summary>
    Private Enum FormUsageEnum
        formUsageSplitIntermediateElevations = 0
    End Enum

    Private FormUsage As FormUsageEnum = FormUsageEnum.formUsageSplitIntermediateElevations

    ''' <summary>
    ''' Set by GRD_Info_MouseEnterCell. GRD_Info_MouseClick toggles the cell at this row and column
    ''' rather than working it out from the click point.
    ''' </summary>
    Private HovCol As Integer
    Private HovRow As Integer

#End Region

#Region " Branch Junction Names Grid Variables "

    ''' <summary>
    ''' Assigned from PipeObj in setup. It supplies the length units for the headers, the PipeIndex
    ''' used to rebuild after a cancelled import, and the pipe handed to the split helpers.
    ''' </summary>
    Private origPipe As New CPipe
    ''' <summary>
    ''' AllTotalLengths, AllSegLengths, AllElevations and IsChecked are parallel lists indexed by
    ''' segment index 0..NumLengthSegments. The first and last entries are the pipe endpoints and
    ''' get no grid row. With NumLengthSegments = 3 each list has 4 entries, and grid rows 1 and 2
    ''' show indices 1 and 2.
    ''' </summary>
    Private AllTotalLengths As New List(Of Single)
    Private AllSegLengths As New List(Of Single)
    Private AllElevations As New List(Of Single)
    ''' <summary>
    ''' Must agree with the grid's SplitOn check cells. Invert, select-all, select-none and mouse
    ''' clicks update both together, while NumChecked counts from the grid alone.
    ''' </summary>
    Private IsChecked As New List(Of Boolean)
    ''' <summary>
    ''' GetTableInfo appends to SelectedElevations and NewJctNames in grid-row order, so entry k of
    ''' each belongs to the same row. They are cleared in BTN_OK_Click when the split returns 1.
    ''' </summary>
    Private SelectedElevations As New List(Of Single)
    Private NewJctNames As New List(Of String)
    ''' <summary>
    ''' NewPipes and NewJcts are passed to the CreateNewPipes and CreateNewJcts calls, and then both
    ''' go to SplitPipeIntermediateElev_ConnectAndAdd.
    ''' </summary>
    Private NewPipes As New List(Of CPipe)
    Private NewJcts As New List(Of CJctCommon)

    ''' <summary>
    ''' Grid column indices, used both for cell access and for the fixed CSV field order in export
    ''' and import.
    ''' </summary>
    Friend Enum SplitIntElvCol
        SplitOn = 0
        TotalLength = 1
        SegLength = 2
        Elevation = 3
        Name = 4
    End Enum

    ''' <summary>
    ''' Captured in GRD_Info_BeforeMouseDown and handed to GridClickedInValidRegion when the click
    ''' arrives.
    ''' </summary>
    Private MouseX As Integer = 0 'Used to stop click even from happening if mouse went down in one grid cell and was moved and raised in another cell.
    Private MouseY As Integer = 0

    ''' <summary>
    ''' Counts checked cells in the grid rows 1..Rows-1, skipping the header row 0. It returns 0
    ''' when the grid holds only the header.
    ''' </summary>
    Private ReadOnly Property NumChecked As Integer
        Get
            Dim result As Integer
            For idx1 = 1 To GRD_Info.Rows - 1
                If GRD_Info.GetCellCheck(idx1, SplitIntElvCol.SplitOn) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                    result += 1
                End If
            Next
            Return result
        End Get
    End Property

#End Region

#Region "Form Events"

#Region " ALL Buttons Generic Controls "

    ''' <summary>
    ''' Resets the SuppressClearOutput global before closing, the same as the successful OK path
    ''' does.
    ''' </summary>
    Private Sub BTN_Cancel_Click(sender As Object, e As EventArgs) Handles BTN_Cancel.Click
        DialogResult = DialogResult.Cancel
        SuppressClearOutput = False
        Me.Close()
    End Sub

    Private Sub BTN_Help_Click(sender As Object, e As EventArgs) Handles BTN_Help.Click
        If HelpTopic > 0 Then
            Get_Help(HelpTopic)
        End If
    End Sub

    ''' <summary>
    ''' The range 1..Count-2 skips the two endpoint entries, so it covers exactly grid rows
    ''' 1..Rows-1. With Count = 4 it visits indices 1 and 2; with empty lists, 1 To -2 runs no
    ''' iterations.
    ''' </summary>
    Private Sub BTN_InvertSelection_Click(sender As Object, e As EventArgs) Handles BTN_InvertSelection.Click
        Dim idx As Integer
        Select Case FormUsage
            Case FormUsageEnum.formUsageSplitIntermediateElevations
                For idx = 1 To IsChecked.Count - 2
                    If IsChecked(idx) = True Then
                        GRD_Info.SetCellCheck(idx, SplitIntElvCol.SplitOn, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                        IsChecked(idx) = False
                    Else
                        GRD_Info.SetCellCheck(idx, SplitIntElvCol.SplitOn, C1.Win.C1FlexGrid.CheckEnum.Checked)
                        IsChecked(idx) = True
                    End If
                Next
                UpdateSelectionCount()
        End Select
    End Sub

    ''' <summary>
    ''' Uses the same 1..Count-2 range as invert, updating the grid cell and IsChecked together.
    ''' </summary>
    Private Sub BTN_SelectAll_Click(sender As Object, e As EventArgs) Handles BTN_SelectAll.Click
        Dim idx As Integer
        Select Case FormUsage
            Case FormUsageEnum.formUsageSplitIntermediateElevations
                For idx = 1 To IsChecked.Count - 2
                    GRD_Info.SetCellCheck(idx, SplitIntElvCol.SplitOn, C1.Win.C1FlexGrid.CheckEnum.Checked)
                    IsChecked(idx) = True
                Next
                UpdateSelectionCount()
        End Select
    End Sub

    ''' <summary>
    ''' Mirror of select-all, unchecking every interior row.
    ''' </summary>
    Private Sub BTN_SelectNone_Click(sender As Object, e As EventArgs) Handles BTN_SelectNone.Click
        Dim idx As Integer
        Select Case FormUsage
            Case FormUsageEnum.formUsageSplitIntermediateElevations
                For idx = 1 To IsChecked.Count - 2
                    GRD_Info.SetCellCheck(idx, SplitIntElvCol.SplitOn, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                    IsChecked(idx) = False
                Next
                UpdateSelectionCount()
        End Select
    End Sub

    Private Sub GridInfoForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call SetFonts(Me)
        SetFormStyles(Me, 0)
    End Sub

#End Region

#Region " Intermediate Elevations (Split Pipe) "

    ''' <summary>
    ''' Returns False without touching the grid or lists when either end junction index is 0 or
    ''' lacks an elevation, so callers should show the form only on True.
    ''' </summary>
    Friend Function SetupFormForSplitPipeIntermediateElev(WorkingPipeIndex As Integer) As Boolean

        FormUsage = FormUsageEnum.formUsageSplitIntermediateElevations

        Dim wkZElevation As Single
        Dim wkSegLength As Single
        Dim wkTotalLength As Single = 0

        Me.Text = "Split Pipe At Intermediate Elevations"
        LBL_Question.Text = "Select the intermediate elevations where you would like to split the pipe and add a Branch junction." & ControlChars.NewLine &
                                     "(NOTE: List does NOT include endpoints)"
        HelpTopic = 10846

        ' An index of 0 is treated as "no junction". Both sides are tested before any JctObj
        ' lookup below.
        If PipeObj(WorkingPipeIndex).UpstreamJctIndex = 0 Or PipeObj(WorkingPipeIndex).DownstreamJctIndex = 0 Then    'Checks to see if the pipe has both an upstream and downstream junction associated
            ShowMessage("Cannot split the selected pipe. The selected pipe must be connected to an upstream and downstream junction.",
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Return False
        End If

        ' An elevation counts as defined when UnitsExist accepts the junction's units field. For
        ' JctType 2 the JTank.DepthUnits field is checked instead of ElevationUnits.
        Dim UsJctElevExists As Boolean
        Dim DsJctElevExists As Boolean

        UsJctElevExists = False
        DsJctElevExists = False

        'Check to see if the upstream and downstream junctions have elevations defined.
        If JctObj(PipeObj(WorkingPipeIndex).UpstreamJctIndex).JctType = 2 Then      'Check to see if the junction point to a tank (as elevation exists in tank depth)
            If UnitsExist(JctObj(PipeObj(WorkingPipeIndex).UpstreamJctIndex).JTank.DepthUnits) Then
                UsJctElevExists = True
            End If
        Else
            If UnitsExist(JctObj(PipeObj(WorkingPipeIndex).UpstreamJctIndex).ElevationUnits) Then
                UsJctElevExists = True
            End If
        End If
        If JctObj(PipeObj(WorkingPipeIndex).DownstreamJctIndex).JctType = 2 Then    'Check to see if the junction point to a tank (as elevation exists in tank depth)
            If UnitsExist(JctObj(PipeObj(WorkingPipeIndex).DownstreamJctIndex).JTank.DepthUnits) Then
                DsJctElevExists = True
            End If
        Else
            If UnitsExist(JctObj(PipeObj(WorkingPipeIndex).DownstreamJctIndex).ElevationUnits) Then
                DsJctElevExists = True
            End If
        End If

        If (UsJctElevExists = False) OrElse (DsJctElevExists = False) Then   'Checks to see if the upstream junction or downstream junction has a specified elevation
            ShowMessage("Cannot split the selected pipe. The upstream and downstream junction must have elevations defined.",
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Return False
        End If

        origPipe = PipeObj(WorkingPipeIndex)

        ' The four lists are cleared here, so calling setup again, as a cancelled import does,
        ' rebuilds them from the pipe rather than from imported data.
        With GRD_Info
            .Clear()
            AllTotalLengths.Clear()
            AllSegLengths.Clear()
            AllElevations.Clear()
            IsChecked.Clear()

            .Cols = 5
            .ExtendLastCol = True
            .Rows = 1 '( 0 thru grd.rows-1 )     'Clears the grid of objects
            .FixedCols = 0
            .FixedRows = 1              'Fixes the rows at top of the grid so they do NOT scroll,the #=1 so that there is always one  'Fixed Row' at the top.
            .AllowDragging = 0          'Allows moving of columns within grid
            .MergeCells = 1
            .AllowSorting = 0
            .AllowResizing = 0
            .InitRENVEVIAGrid(Me.Name, True)
            .InitCellDataStructForRow(0)

            .RowHeight(0) = 40
            .ColWidth(0) = 50
            .ColWidth(4) = 100

            ' All three numeric headers, Elevation included, take origPipe.LengthUnits. Export
            ' later flattens these header line breaks into spaces.
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 0, SplitIntElvCol.SplitOn) = "Split At"
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 0, SplitIntElvCol.TotalLength) = "Total Length" & ControlChars.NewLine & "(" & origPipe.LengthUnits & ")"
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 0, SplitIntElvCol.SegLength) = "Segment Length" & ControlChars.NewLine & "(" & origPipe.LengthUnits & ")"
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 0, SplitIntElvCol.Elevation) = "Elevation" & ControlChars.NewLine & "(" & origPipe.LengthUnits & ")"
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 0, SplitIntElvCol.Name) = "New Junction Name"
            For idx2 = 0 To 4
                SetGridCellAlignment(GRD_Info, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, 0, idx2)    'Centers the column header titles
            Next

            ' Runs over NumLengthSegments + 1 indices. AllTotalLengths(i) is the running sum of
            ' LengthSegmentLength(0..i); for example, segment lengths 0, 10, 15, 5 give totals 0,
            ' 10, 25, 30.
            For idx1 = 0 To PipeObj(WorkingPipeIndex).NumLengthSegments
                wkSegLength = origPipe.LengthSegmentLength(idx1)
                wkTotalLength = wkTotalLength + wkSegLength
                wkZElevation = origPipe.LengthSegmentEndElev(idx1)
                AllTotalLengths.Add(wkTotalLength)
                AllSegLengths.Add(wkSegLength)
                AllElevations.Add(wkZElevation)
                IsChecked.Add(False)
                ' Only interior indices get a row. Rows are added in index order after header row
                ' 0, so the new row's number equals idx1, which the calls below rely on.
                If idx1 > 0 And idx1 < PipeObj(WorkingPipeIndex).NumLengthSegments Then
                    .AddItem("")
                    .InitCellDataStructForRow(idx1)
                    .SetCellCheck(idx1, SplitIntElvCol.SplitOn, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpPictureAlignment, idx1, SplitIntElvCol.SplitOn) = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
                    ' Whole numbers are shown as they are and others with two decimals: 25 shows
                    ' as "25" and 12.5 as "12.50". Later code reads these texts back, so the shown
                    ' rounding carries through.
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, idx1, SplitIntElvCol.TotalLength) = If(wkTotalLength Mod 1.0F = 0, wkTotalLength, wkTotalLength.ToString("F2"))
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, idx1, SplitIntElvCol.SegLength) = If(wkSegLength Mod 1.0F = 0, wkSegLength, wkSegLength.ToString("F2"))
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, idx1, SplitIntElvCol.Elevation) = If(wkZElevation Mod 1.0F = 0, wkZElevation, wkZElevation.ToString("F2"))
                End If
            Next
        End With

        Call SetGridColAlignment(GRD_Info, C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, SplitIntElvCol.Name, 1, -1)

        IMG_Question.Image = ResizeImage(My.Resources.OptSumry_Pipe, New Size(28, 28), System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic, True)
        ' Called after the rows exist, because the label reports Rows - 1 as the total.
        UpdateSelectionCount()

        Me.Width = 566

        Return True

    End Function

    ''' <summary>
    ''' The steps run in a fixed order. Vertices are removed, the checked rows are read, pipes are
    ''' created from all segment data plus IsChecked, junctions are created from the chosen
    ''' elevations and names, and then everything is connected.
    ''' </summary>
    Private Sub BTN_OK_Click(sender As Object, e As EventArgs) Handles BTN_OK.Click

        Select Case FormUsage
            Case FormUsageEnum.formUsageSplitIntermediateElevations
                ' Requires at least one checked row before any workspace change is made.
                If NumChecked = 0 Then
                    ShowMessage("There are no intermediate elevations selected. Please select the points in the grid at which the pipe should be split.",
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If

                SegmentPipes(0, FORMWorkspace.DiagramWS, WORKMOD.SegmentCornerEnum.None, False, UndoRedoMgr.ActionSetTypeEnum.actionSetPipeAddVertex)   'Removes all intermediate vertices from this pipe.

                ' Reads the grid after any name edits so that SelectedElevations and NewJctNames
                ' match the current check marks.
                Call GetTableInfo()

                Call SplitPipeIntermediateElev_CreateNewPipes(origPipe, AllSegLengths, AllElevations, NewPipes, IsChecked)

                Call SplitPipeIntermediateElev_CreateNewJcts(origPipe, SelectedElevations, NewJctNames, NewJcts)

                Dim SplitResult As Integer
                Call SplitPipeIntermediateElev_ConnectAndAdd(origPipe, NewPipes, NewJcts, SplitResult)

                ' The value 1 takes the cancel path below; every other SplitResult is treated as
                ' success and closes the form.
                If SplitResult = 1 Then
                    'Action:Cancel - Delete the new pipes and newjcts and clear out the list of elevations
                    SelectedElevations.Clear()
                    NewJctNames.Clear()
                    NewPipes.Clear()
                    NewJcts.Clear()

                    ' Any live action set is finalized before one workspace-level action set is
                    ' undone.
                    If UndoRedoManager.LiveActionSetExists Then
                        Call UndoRedoManager.FinalizeUndoSet(False)
                    End If

                    'the pipe will be on the workspace from the 'split pipes at every point section of the function
                    Call UndoRedoManager.UndoActionSet(UndoRedoMgr.actionListArchetypeEnum.listArchetypeWorkspace, 1, True, False)
                    Dim MsgResponse As DialogResult = ShowMessage("If you would like to lengthen the pipe on the workspace and return to this window without any loss of data, you" & _
                                                           " may export the table to a file and import it upon returning by using the 'Edit Table' button. " & _
                                                           ControlChars.NewLine & ControlChars.NewLine & _
                                                           "Would you like to export the table to a file?",
                                                           MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                    If MsgResponse = Windows.Forms.DialogResult.Yes Then
                        ' Calls the export handler directly; it ignores sender and e.
                        Call ExportToFileToolStripMenuItem_Click(Nothing, Nothing)
                    End If
                Else
                    MyBase.DialogResult = Windows.Forms.DialogResult.OK
                    SuppressClearOutput = False
                    Me.Close()
                End If
        End Select

    End Sub

    Private Sub GRD_Info_BeforeMouseDown(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_Info.BeforeMouseDown
        MouseX = e.X
        MouseY = e.Y
    End Sub

    ''' <summary>
    ''' Editing is switched on when the Name column is entered, and GRD_Info_LeaveCell switches it
    ''' off on leaving any cell. Together these keep the numeric columns uneditable.
    ''' </summary>
    Private Sub GRD_Info_EnterCell(sender As System.Object, e As System.EventArgs) Handles GRD_Info.EnterCell
        Select Case FormUsage
            Case FormUsageEnum.formUsageSplitIntermediateElevations
                If GRD_Info.Col = SplitIntElvCol.Name Then
                    GRD_Info.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse      'Readonly = false, editable = true, without first having to click on the cell. 
                End If
        End Select
    End Sub

    Private Sub GRD_Info_LeaveCell(sender As System.Object, e As System.EventArgs) Handles GRD_Info.LeaveCell
        Select Case FormUsage
            Case FormUsageEnum.formUsageSplitIntermediateElevations
                GRD_Info.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDNone
        End Select
    End Sub

    ''' <summary>
    ''' Clicks that GridClickedInValidRegion rejects for the mouse-down point are ignored. Otherwise
    ''' only a SplitOn cell below the header toggles, and HovRow doubles as the IsChecked index.
    ''' </summary>
    Private Sub GRD_Info_MouseClick(sender As Object, e As MouseEventArgs) Handles GRD_Info.MouseClick
        If Not GridClickedInValidRegion(GRD_Info, MouseX, MouseY) Then Exit Sub

        Select Case FormUsage
            Case FormUsageEnum.formUsageSplitIntermediateElevations
                If HovCol = SplitIntElvCol.SplitOn AndAlso HovRow > 0 Then
                    If GRD_Info.GetCellCheck(HovRow, HovCol) = C1.Win.C1FlexGrid.CheckEnum.Unchecked Then
                        GRD_Info.SetCellCheck(HovRow, HovCol, C1.Win.C1FlexGrid.CheckEnum.Checked)
                        IsChecked(HovRow) = True
                    Else
                        GRD_Info.SetCellCheck(HovRow, HovCol, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                        IsChecked(HovRow) = False
                    End If
                    UpdateSelectionCount()
                End If
        End Select
    End Sub

    Private Sub GRD_Info_MouseEnterCell(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Info.MouseEnterCell
        HovRow = e.Row
        HovCol = e.Col
    End Sub

    ''' <summary>
    ''' Appends and does not clear first. Rows are read top to bottom, so the chosen elevations stay
    ''' in pipe order, and a name cell left blank adds an empty string.
    ''' </summary>
    Private Sub GetTableInfo()
        With GRD_Info
            Dim idx1 As Integer
            For idx1 = 1 To .Rows - 1
                Select Case FormUsage
                    Case FormUsageEnum.formUsageSplitIntermediateElevations
                        If .GetCellCheck(idx1, SplitIntElvCol.SplitOn) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                            ' The elevation is parsed from the shown text, not from AllElevations.
                            ' A value of 101.237 shown as "101.24" is therefore passed on as
                            ' 101.24.
                            SelectedElevations.Add(CommonNumbers.CSingle(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, idx1, SplitIntElvCol.Elevation), False, False))
                            NewJctNames.Add(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, idx1, SplitIntElvCol.Name))
                        End If
                End Select
            Next
        End With
    End Sub

    Private Sub UpdateSelectionCount()
        ' Row 0 is the header, so a grid with 3 rows and one checked row reads "1 of 2 selected."
        LBL_Info.Text = NumChecked & " of " & GRD_Info.Rows - 1 & " selected."
    End Sub

    ''' <summary>
    ''' Import rewrites the parallel lists from a CSV file and then redraws the grid from those
    ''' lists. A failed file read shows the error and returns before any list is changed.
    ''' </summary>
    Private Sub mImport_Click(sender As Object, e As EventArgs) Handles mImport.Click
        Select Case FormUsage
            Case FormUsageEnum.formUsageSplitIntermediateElevations
                Dim openFileDialog As New OpenFileDialog
                With openFileDialog
                    .CheckPathExists = True
                    .Title = "Import Split Intermediate Elevation Selection"
                    .Filter = "Comma-Separated File (*.csv)|*.csv"
                    .FilterIndex = 1
                    .DefaultExt = "csv"
                End With
                If openFileDialog.ShowDialog = DialogResult.OK Then
                    Dim AllLines() As String
                    Try
                        AllLines = IO.File.ReadAllLines(openFileDialog.FileName)
                    Catch ex As Exception
                        Call ShowMessage(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End Try

                    'Verify the table on file matches the tableStructure
                    Dim cells() As String = AllLines(0).Split(",")
                    ' Two layouts are accepted. A five-field header must start with "Split At",
                    ' the form's own export. A four-field header must start with "Total Length", a
                    ' layout without the check column. Any other field count is rejected.
                    If cells.Length = 5 Then
                        If cells(0) <> "Split At" Then
                            ShowMessage("Incorrect file format. Only import files that have been previously exported from this form.",
                                        MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                            Exit Sub
                        End If
                    ElseIf cells.Length = 4 Then
                        If Not cells(0).StartsWith("Total Length") Then
                            ShowMessage("Incorrect file format. Only import files that have been previously exported from this form.",
                                        MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                            Exit Sub
                        End If
                    Else
                        ShowMessage("Incorrect file format. Only import files that have been previously exported from this form.",
                                    MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If

                    'Verify the table on file matches the existing pipe
                    Dim totalLength As Single = 0
                    ' The last entry, the downstream endpoint, is saved before the lists are
                    ' cleared and re-added after the file rows. The imported file replaces only
                    ' the interior points.
                    Dim origLastRow As New List(Of Object)
                    origLastRow.Add(AllTotalLengths(AllTotalLengths.Count - 1))
                    origLastRow.Add(AllSegLengths(AllSegLengths.Count - 1))
                    origLastRow.Add(AllElevations(AllElevations.Count - 1))
                    AllTotalLengths.Clear()
                    AllSegLengths.Clear()
                    AllElevations.Clear()
                    Dim allNames As New List(Of String)
                    IsChecked.Clear()
                    ' Index 0 is refilled with zero placeholders and False, which keeps file row 1
                    ' at list index 1 to match grid row 1.
                    AllTotalLengths.Add(0.0F)
                    AllSegLengths.Add(0.0F)
                    AllElevations.Add(0.0F)
                    IsChecked.Add(Nothing)
                    allNames.Add("")

                    ' startRow shifts every field index down by one for the four-field layout.
                    ' There, total, segment length, elevation and name are fields 0-3 instead of
                    ' 1-4.
                    Dim startRow As Integer = 0
                    If cells.Length = 4 Then
                        startRow = 1
                    End If
                    Dim totalLengthDiscrepancy As Boolean = False
                    For index As Integer = 1 To AllLines.Length - 1
                        Dim line As String = AllLines(index)
                        Dim values() As String = line.Split(",")
                        ' Total lengths are rebuilt from the file's segment lengths. The file's
                        ' own Total Length field is only compared, never stored. Segments 10 and
                        ' 15 with listed totals 10 and 24 give running totals 10 and 25, so the
                        ' second row sets the discrepancy flag.
                        Dim len As Single = CSng(values(2 - startRow))
                        totalLength = CSng(totalLength + len)
                        If Not NearRealNumbers(totalLength, values(1 - startRow), 0.99999) Then
                            totalLengthDiscrepancy = True
                        End If
                        Dim elev As Single = CSng(values(3 - startRow))
                        Dim name As String = values(4 - startRow)
                        ' Assigning Nothing to a Boolean gives False. Rows from the four-field
                        ' layout, and the two endpoint entries, therefore arrive unchecked.
                        Dim checked As Boolean
                        If startRow = 1 Then
                            checked = Nothing
                        Else
                            ' With Option Compare Text, "yes" or "YES" also counts as checked.
                            If values(0) = "Yes" Then
                                checked = True
                            Else
                                checked = False
                            End If
                        End If
                        AllTotalLengths.Add(totalLength)
                        AllSegLengths.Add(len)
                        AllElevations.Add(elev)
                        allNames.Add(name)
                        IsChecked.Add(checked)
                    Next
                    AllTotalLengths.Add(CSng(origLastRow(0)))
                    AllSegLengths.Add(CSng(origLastRow(1)))
                    AllElevations.Add(CSng(origLastRow(2)))
                    allNames.Add("")
                    IsChecked.Add(Nothing)

                    Dim allLinesLastLine() As String = AllLines(AllLines.Length - 1).Split(",")
                    ' Picks the Total Length field of the file's last data row. Its text is
                    ' compared with the grid's current last-row total text.
                    Dim table_totalLength As String = allLinesLastLine(If(cells.Length = 5, 1, 0))

                    ' At most one of the three prompts appears, in this priority: segment
                    ' mismatch, then different total length, then different row count.
                    ' AllLines.Length and GRD_Info.Rows both include a header, so equal values
                    ' mean the same number of interior points.
                    If totalLengthDiscrepancy Then
                        Dim msgResponse As DialogResult = ShowMessage("Length segment data does not match total length data. Length segments will take precedence. Do you wish to continue and change the total length of the resulting pipes?",
                                    MessageBoxButtons.OKCancel, MessageBoxIcon.Question, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                        If msgResponse = DialogResult.Cancel Then
                            ' The lists have already been overwritten, so cancelling reruns setup
                            ' from the pipe to restore both lists and grid.
                            Call SetupFormForSplitPipeIntermediateElev(origPipe.PipeIndex)
                            Exit Sub
                        End If
                    ElseIf table_totalLength <> GRD_Info.TextMatrix(GRD_Info.Rows - 1, 1) Then
                        Dim msgResponse As DialogResult = ShowMessage("Length of imported pipe is a different length than original pipe. Do you wish to continue and change the total length of the resulting pipes?",
                                    MessageBoxButtons.OKCancel, MessageBoxIcon.Question, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                        If msgResponse = DialogResult.Cancel Then
                            Call SetupFormForSplitPipeIntermediateElev(origPipe.PipeIndex)
                            Exit Sub
                        End If
                    ElseIf AllLines.Length <> GRD_Info.Rows Then
                        Dim msgResponse As DialogResult = ShowMessage("Imported pipe has a different number of segments than original pipe. Do you wish to continue and change the total segments of the resulting pipes?",
                                    MessageBoxButtons.OKCancel, MessageBoxIcon.Question, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                        If msgResponse = DialogResult.Cancel Then
                            Call SetupFormForSplitPipeIntermediateElev(origPipe.PipeIndex)
                            Exit Sub
                        End If
                    End If

                    'Clear the table
                    'Update the info in the table based off the input file
                    'Repopulate the table
                    With GRD_Info
                        .Clear()

                        .Cols = 5
                        .ExtendLastCol = True
                        .Rows = 1 '( 0 thru grd.rows-1 )     'Clears the grid of objects
                        .FixedCols = 0
                        .FixedRows = 1              'Fixes the rows at top of the grid so they do NOT scroll,the #=1 so that there is always one  'Fixed Row' at the top.
                        .AllowDragging = 0          'Allows moving of columns within grid
                        .MergeCells = 1
                        .AllowSorting = 0
                        .AllowResizing = 0
                        .InitRENVEVIAGrid(Me.Name, True)
                        .InitCellDataStructForRow(0)

                        .RowHeight(0) = 40
                        .ColWidth(0) = 50
                        .ColWidth(4) = 100

                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 0, SplitIntElvCol.SplitOn) = "Split At"
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 0, SplitIntElvCol.TotalLength) = "Total Length" & ControlChars.NewLine & "(" & origPipe.LengthUnits & ")"
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 0, SplitIntElvCol.SegLength) = "Segment Length" & ControlChars.NewLine & "(" & origPipe.LengthUnits & ")"
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 0, SplitIntElvCol.Elevation) = "Elevation" & ControlChars.NewLine & "(" & origPipe.LengthUnits & ")"
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 0, SplitIntElvCol.Name) = "New Junction Name"

                        For idx2 As Integer = 0 To 4
                            SetGridCellAlignment(GRD_Info, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, 0, idx2)    'Centers the column header titles
                        Next

                        ' Before each AddItem, .Rows equals the list index of the row about to be
                        ' added. The first pass reads index 1 and fills grid row 1, and later
                        ' passes continue in step.
                        For index As Integer = 1 To AllLines.Length - 1
                            Dim len As Single = AllSegLengths(.Rows)
                            totalLength = AllTotalLengths(.Rows)
                            Dim elev As Single = AllElevations(.Rows)
                            Dim name As String = allNames(.Rows)
                            Dim isChk As Boolean = IsChecked(.Rows)

                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                            .SetCellCheck(.Rows - 1, SplitIntElvCol.SplitOn, If(isChk = True, C1.Win.C1FlexGrid.CheckEnum.Checked, C1.Win.C1FlexGrid.CheckEnum.Unchecked))
                            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpPictureAlignment, .Rows - 1, SplitIntElvCol.SplitOn) = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
                            ' Uses the same whole-or-two-decimals formatting as setup, so a
                            ' re-export reproduces the same texts.
                            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, .Rows - 1, SplitIntElvCol.TotalLength) = If(totalLength Mod 1.0F = 0, totalLength, totalLength.ToString("F2"))
                            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, .Rows - 1, SplitIntElvCol.SegLength) = If(len Mod 1.0F = 0, len, len.ToString("F2"))
                            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, .Rows - 1, SplitIntElvCol.Elevation) = If(elev Mod 1.0F = 0, elev, elev.ToString("F2"))
                            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, .Rows - 1, SplitIntElvCol.Name) = name
                        Next
                    End With

                    Call SetGridColAlignment(GRD_Info, C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, SplitIntElvCol.Name, 1, -1)
                    UpdateSelectionCount()
                    ShowMessage("Table imported successfully.", MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Writes one CSV line per grid row, header included, in a form that the five-field branch of
    ''' import accepts.
    ''' </summary>
    Private Sub ExportToFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportToFileToolStripMenuItem.Click
        Select Case FormUsage
            Case FormUsageEnum.formUsageSplitIntermediateElevations
                Dim saveFileDialog As New SaveFileDialog
                With saveFileDialog
                    .OverwritePrompt = True
                    .CheckPathExists = True
                    .Title = "Export Split Intermediate Elevation Selection"
                    .Filter = "Comma-Separated File (*.csv)|*.csv"
                    .FilterIndex = 1
                    .DefaultExt = "csv"
                End With
                If saveFileDialog.ShowDialog = DialogResult.OK Then    'Common Dialog Box 
                    'Turn the path into a fileNum
                    Dim fileNum As Integer = FreeFile()
                    Try
                        FileOpen(fileNum, saveFileDialog.FileName, OpenMode.Output)
                    Catch ex As Exception
                        Call ShowMessage(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End Try

                    'Write out each row of data
                    For row As Integer = 0 To GRD_Info.Rows - 1
                        Dim line As String
                        ' Data rows write "Yes" or "No" for the check cell. The header writes
                        ' "Split At" with line breaks removed, which matches import's first-field
                        ' test.
                        If row > 0 Then
                            line = If(GRD_Info.GetCellCheck(row, SplitIntElvCol.SplitOn) = C1.Win.C1FlexGrid.CheckEnum.Checked, "Yes", "No")
                        Else
                            line = GRD_Info.TextMatrix(row, SplitIntElvCol.SplitOn).Replace(ControlChars.NewLine, "")
                        End If
                        For col As Integer = 1 To GRD_Info.Cols - 1 '1 to skip the checkboxes column. Hard coded col index.
                            ' Line breaks in the header texts become spaces, so the header stays
                            ' on one line. A data line looks like "Yes,25,15,101.24,J5", with
                            ' numbers written as they are shown.
                            line = line & "," & GRD_Info.TextMatrix(row, col).Replace(ControlChars.NewLine, " ")
                        Next
                        PrintLine(fileNum, line) 'we now print out all of row
                    Next

                    'Close File
                    FileClose(fileNum)

                    ShowMessage("Table exported successfully.", MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                End If
        End Select
    End Sub

    Private Sub mCopy_Click_1(sender As Object, e As EventArgs) Handles mCopy.Click
        Select Case FormUsage
            Case FormUsageEnum.formUsageSplitIntermediateElevations
                CopyGridToClipboard(GRD_Info)
        End Select
    End Sub

    ''' <summary>
    ''' A Ctrl+V pressed while a cell is being edited moves focus to BTN_EditInfoGrid before
    ''' SpecWindowPasteMultipliers is called with the grid.
    ''' </summary>
    Private Sub GRD_Info_KeyDownEdit(sender As System.Object, e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_Info.KeyDownEdit
        If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then
            BTN_EditInfoGrid.Focus()
            SpecWindowPasteMultipliers(GRD_Info)
        End If
    End Sub

    ''' <summary>
    ''' Each wheel notch scrolls five rows whatever the size of the delta. Scrolling up needs TopRow
    ''' to be at least 1, and scrolling down needs the last row to be out of view.
    ''' </summary>
    Private Sub GRD_Info_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_Info.MouseWheel
        With GRD_Info
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub

#End Region

#End Region

End Class
