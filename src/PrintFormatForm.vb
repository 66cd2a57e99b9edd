' Lets the user choose which general, pipe, junction and special items go into a print or export,
' and how the export is written. SetUpFormBeforeLoad picks the PrintFormatProps of the output
' window or the model data window (always the output one in batch mode), and LoadSelections fills
' the checklists from it and records whether that format belongs to an input or an output form.
' The FormatType setter switches the visible frames and caption, and its caption reads the
' recorded usage, so it gives the right caption only after LoadSelections has run. On OK,
' Transfer_PrintFormats writes the checklist states back into the same PrintFormatProps before the
' form prints, exports to Excel, saves preformatted text or writes a delimited file.
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class PrintFormatForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Reset to False by SetUpFormBeforeLoad each time the form is prepared.
    ''' </summary>
    Friend Cancelled As Boolean
    ''' <summary>
    ''' Backing field for FormatType; it picks the help topic and the branch taken by OK.
    ''' </summary>
    Private mvarFormatType As FormatOutputEnum
    ''' <summary>
    ''' Records whether the PrintFormatProps being edited belongs to the input form or the output
    ''' form.
    ''' </summary>
    Private Enum formusageEnum
        formUsageInput
        formUsageOutput
    End Enum
    ''' <summary>
    ''' Set only by LoadSelections from the parent form's type; until then it holds the enum
    ''' default, formUsageInput, so the font button and captions treat the form as model data.
    ''' </summary>
    Private mvarFormUsageType As formusageEnum

    ''' <summary>
    ''' DialogResult is set before closing so the caller of ShowDialog sees the cancellation.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Set up the form before it is loaded, make certain that certain options are
    ''' shown if they are needed.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SetUpFormBeforeLoad()
        'Make sure that the the options are the correct 
        'colors and fonts.
        Me.ForeColor = System.Drawing.SystemColors.WindowText

        Me.Cancelled = False

        'Show the special options.
        If IsAutomatedSizingUsedAny() Then
            ' Automated sizing is in use, so the special list and its three buttons are shown; the
            ' Else branch also shows them when cost calculation is on, and otherwise they keep
            ' their designer visibility. LoadSelections fills this list only when automated sizing
            ' is used.
            Me.LBL_Special.Visible = True
            Me.LST_Special.Visible = True
            Me.BTN_SelectSpecial_All.Visible = True
            Me.BTN_SelectSpecial_Invert.Visible = True
            Me.BTN_SelectSpecial_None.Visible = True
        Else
            If FORMMDI.costcalcMode <> costcalcmodeEnum.costcalcDoNotCalc Then
                Me.LBL_Special.Visible = True
                Me.LST_Special.Visible = True
                Me.BTN_SelectSpecial_All.Visible = True
                Me.BTN_SelectSpecial_Invert.Visible = True
                Me.BTN_SelectSpecial_None.Visible = True
            End If
        End If

        If IsNothing(FormatType()) Then
            FormatType() = FormatOutputEnum.Print
        End If

        ' Batch mode always edits the output window's print format, whichever window is active.
        If BatchMode Then
            'Set the format type.
            LoadSelections(FORMOutput.PrintFormat)
            ShowFont(FORMOutput.PrintFormat)

        Else
            ' Outside batch mode the active primary window decides which format is loaded; a
            ' window other than these two loads nothing.
            Select Case FORMMDI.PrimaryWindowActive
                Case PrimaryWindowEnum.OUTPUT_WINDOW
                    Me.FRM_GeneralOptions.Visible = True
                    'Set the format type.
                    LoadSelections(FORMOutput.PrintFormat)
                    ShowFont(FORMOutput.PrintFormat)
            Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                Me.FRM_GeneralOptions.Visible = False
                'Set the format type.
                FORMInput.RefreshForm()
                LoadSelections(FORMInput.PrintFormat)
                ShowFont(FORMInput.PrintFormat)
        End Select
        End If

        ' Restores the normal pointer in case a caller set a wait cursor before preparing the
        ' form.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens a font dialog seeded with the current font of the format being edited; on OK the new
    ''' font is written into that format and the preview label is refreshed, while cancelling
    ''' changes nothing.
    ''' </summary>
    Private Sub BTN_Font_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Font.Click
        'Just display the font to change.
        'And save the results.
        Dim mypff As New FontDialog
        Dim pf As PrintFormatProps

        ' Any usage other than input falls to the output window's format.
        Select Case mvarFormUsageType
            Case formusageEnum.formUsageInput
                pf = FORMInput.PrintFormat
            Case Else
                pf = FORMOutput.PrintFormat
        End Select

        mypff.Font = pf.Font

        If mypff.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            'Save the information
            pf.Font = mypff.Font
            ShowFont(pf)

        End If
    End Sub

    ''' <summary>
    ''' Print opens help topic 13201 and every other format type opens 13200.
    ''' </summary>
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Select Case mvarFormatType
            Case FormatOutputEnum.Print
                Get_Help(13201)
            Case Else
                Get_Help(13200)
        End Select
    End Sub

    ''' <summary>
    ''' The checklists are always copied into the print format first, so every branch below, and a
    ''' caller that prints after the form closes, sees the user's choices. Print takes priority over
    ''' the format radio buttons; otherwise Excel, then preformatted, then delimited export is
    ''' chosen.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Dim strFilter As String
        Dim status As Windows.Forms.DialogResult  ' MsgBox result
        Dim StrTemp As String
        Dim Quotes As String

        'Check to see if we should just print the data.
        Transfer_PrintFormats()

        If FormatType = FormatOutputEnum.Print Then
            Me.Close()

        'Should the data be exported to excel or not?
        ElseIf Opt_Format_Excel.Checked Then
            'Export(Group) the data to excel.
            ExportToExcel()

        ElseIf OPT_PreFormatted.Checked Then
            SaveOutputFileAsDialog()
            'Reset the mouse pointer for VB 6
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Me.Close()

        Else
            Select Case FormatType
                Case FormatOutputEnum.Print
                    Me.Close()
                    Exit Sub

                Case FormatOutputEnum.Export
                    'Now find out how the information should be put together.
                    'The FileType option also has a Delimit Option. This options gets the FILEOutput of FILETYPE

                    Dim strFilterHead As String
                    ' The save dialog's title depends on whether model data or output is being
                    ' exported.
                    If mvarFormUsageType = formusageEnum.formUsageInput Then
                        strFilterHead = "Export Model Data As"
                    Else
                        strFilterHead = "Export Output As"
                    End If
                    ' Offers .txt, .dat and .csv; the delimiter comes from the combo box, not from
                    ' the extension chosen.
                    strFilter = "Text (*.txt)|*.txt|Data (*.dat)|*.dat|CSV (*.csv)|*.csv"


                    ' exports or elims old file and such....
                    ' Display save file dialog.  Gets name of save file and
                    ' type of output, either delimited file or formatted file.
                    status = DisplaySaveFileDialog(strFilterHead, strFilter, ".txt", "*.txt", Me, Nothing, True)

                    ' Cancelling the save dialog leaves this form open, with the selections
                    ' already transferred.
                    If status = Windows.Forms.DialogResult.Cancel Then Exit Sub

                    ' Error check save file and if ok exports the file.
                    If Err.Number Then
                        ' A nonzero Err.Number left over from the dialog call is reported through
                        ' CMDialogErrorCheck, indented six spaces, and the form stays open.
                        Dim s As New System.Text.StringBuilder
                        s.AppendLine("The following error occurred while saving to file:")
                        s.AppendLine()
                        s.Append(" "c, 6)
                        s.AppendLine(CMDialogErrorCheck(Err.Number))
                        ShowMessage(s, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Else

                        'Change mouse pointer to hour glass.
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                        ' Index 0 is comma, 1 tab, 2 double space and 3 blank, so this order must
                        ' match the combo box items. Load sets index 0, making comma the default;
                        ' with no selection StrTemp stays Nothing.
                        Select Case cmb_Delimiter.SelectedIndex
                            Case 0
                                StrTemp = GetSepTypeCharacter(sepTypeEnum.SepTypeComma)
                            Case 1
                                StrTemp = GetSepTypeCharacter(sepTypeEnum.sepTypeTab)
                            Case 2
                                StrTemp = GetSepTypeCharacter(sepTypeEnum.septypeDoubleSpace)
                            Case 3
                                StrTemp = GetSepTypeCharacter(sepTypeEnum.septypeBlank)
                        End Select

                        ' Checked means each value is wrapped in a double-quote character (Chr
                        ' 34); unchecked passes an empty string.
                        If CHK_Quotes.CheckState = CheckState.Checked Then
                            Quotes = Convert.ToChar(34)
                        Else
                            Quotes = ""
                        End If

                        ' The file name is read from FORMMDI.CMDialogSave, which
                        ' DisplaySaveFileDialog filled in above.
                        ExportOutput(FORMMDI.CMDialogSave.FileName(), StrTemp, Quotes, False)
                        'Reset the mouse pointer.
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                        Me.Close()
                    End If

                ' SaveText and SaveTextAs do nothing here, and the form stays open.
                Case Else

            End Select
        End If
    End Sub


    ''' <summary>
    ''' Picks the same PrintFormatProps that SetUpFormBeforeLoad loaded and copies the new-page
    ''' flag, the checked state of every list row and, where it applies, the model data flag into
    ''' it.
    ''' </summary>
    Private Sub Transfer_PrintFormats()
        'Purpose:       Take all the checkboxes from the form the fill in
        '               the new print selections.
        'Date:          Dec 2, 2008

        Dim i As Integer
        Dim Type As String
        Dim Key As String
        Dim pf As PrintFormatProps

        If Not BatchMode Then
            Select Case FORMMDI.PrimaryWindowActive
                Case PrimaryWindowEnum.OUTPUT_WINDOW
                    'Set the format type.
                    pf = FORMOutput.PrintFormat


                Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                    pf = FORMInput.PrintFormat

            End Select
        Else
            pf = FORMOutput.PrintFormat
        End If
        'See if this information should be printed on a newpage.
        If CHK_NewPage.CheckState = CheckState.Checked Then
            pf.PrintSectionNewPage = True
        Else
            pf.PrintSectionNewPage = False
        End If

        ' Rows are matched to keys by display text, not by position. Every key whose Text equals
        ' the row's name takes the row's checked state, and keys with Show False were never
        ' listed, so they keep their previous Selected value.
        With LST_General
            For i = 0 To .AFTList.Count - 1

                For Each Key In pf.General.Keys
                    If pf.General.Item(Key).Text = LST_General.AFTList(i).Name Then
                        pf.General.Item(Key).Selected = .GetItemChecked(i)
                    End If
                Next

            Next
        End With

        With LST_Pipes
            For i = 0 To .AFTList.Count - 1
                For Each Type In pf.Pipe.Keys
                    If pf.Pipe.Item(Type).Text = LST_Pipes.AFTList(i).Name Then
                        pf.Pipe.Item(Type).Selected = .GetItemChecked(i)
                    End If
                Next
            Next i
        End With

        ' Unlike the other lists, this loop stops at the first junction key with a matching text,
        ' so a later key with the same text is not updated.
        With LST_Junctions
            For i = 0 To .AFTList.Count - 1
                For Each Type In pf.Junction.Keys
                    If pf.Junction.Item(Type).Text = LST_Junctions.AFTList(i).Name Then
                        pf.Junction.Item(Type).Selected = .GetItemChecked(i)
                        Exit For
                    End If
                Next
            Next
        End With

        With LST_Special
            For i = 0 To .AFTList.Count - 1

                For Each Type In pf.Special.Keys
                    If pf.Special.Item(Type).Text = LST_Special.AFTList(i).Name Then
                        pf.Special.Item(Type).Selected = .GetItemChecked(i)
                    End If
                Next

            Next
        End With


        'See if the model data should be output.
        If (FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.OUTPUT_WINDOW) Or
            BatchMode Then


            ' The model data flag is copied only from the output window or in batch mode; from the
            ' model data window the checkbox is ignored and the format keeps its old value.
            If CHK_ModelData.CheckState = CheckState.Checked Then

                pf.PrintModelDataExtra = True

            Else

                pf.PrintModelDataExtra = False

            End If

        End If
    End Sub

    Private Sub PrintFormatForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ 65536

        ' Ctrl+K is ignored; key code 112 is F1, which opens the same help as the Help button.
        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
            Exit Sub
        ElseIf KeyCode = 112 Then

            BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If
    End Sub

    ''' <summary>
    ''' Runs when the form is first shown. If that happens after SetUpFormBeforeLoad, its
    ''' general-options visibility overrides the True set by LoadSelections. It also makes comma the
    ''' default delimiter and greys the separator labels.
    ''' </summary>
    Private Sub PrintFormatForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        SetFonts(Me)

        lblstatus.Text = ""
        If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.OUTPUT_WINDOW Then
            Me.FRM_GeneralOptions.Visible = True
        Else
            Me.FRM_GeneralOptions.Visible = False

        End If
        Me.cmb_Delimiter.SelectedIndex = 0
        Me.lblSep1.BackColor = System.Drawing.SystemColors.Control
        Me.lblSep2.BackColor = System.Drawing.SystemColors.Control
        Me.lblSep3.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Focus()

    End Sub

    ''' <summary>
    ''' The label shows the font name and its point size on two lines, for example "Arial" then "10
    ''' pts", and is drawn in the font itself as a preview.
    ''' </summary>
    Private Sub ShowFont(ByVal pf As PrintFormatProps)
        LBL_Font.Text = pf.Font.Name & vbNewLine & pf.Font.SizeInPoints.ToString & " pts"
        LBL_Font.Font = pf.Font
    End Sub

    ''' <summary>
    ''' Each category goes through the same steps. Items with Show True are appended to the list,
    ''' numbered by a counter k that restarts at 0 for each list, and the positions of Selected
    ''' items are collected and checked once the list is full. For keys A (shown, selected), B
    ''' (hidden) and C (shown, selected), A gets 0, C gets 1, and rows 0 and 1 are checked. Rows are
    ''' appended without clearing the list first.
    ''' </summary>
    Private Sub LoadSelections(ByVal pf As PrintFormatProps)
        'Purpose:       Load all the necessary information onto the form.
        'Date:          Dec 02, 2008
        Dim k As Integer = 0
        Dim Type As String
        Dim Key As String
        Dim index As Integer
        Dim SelectedList As New List(Of Integer)

        ' The usage type comes from the type of the format's parent form; a parent of any other
        ' type leaves the previous value in place.
        If TypeOf (pf.ParentForm) Is OutputForm Then
            mvarFormUsageType = formusageEnum.formUsageOutput
        ElseIf TypeOf (pf.ParentForm) Is InputForm Then
            mvarFormUsageType = formusageEnum.formUsageInput
        End If

        ' Always shows the general options, whatever the caller set before.
        Me.FRM_GeneralOptions.Visible = True

        If pf.PrintModelDataExtra = True Then
            Me.CHK_ModelData.CheckState = CheckState.Checked
        Else
            Me.CHK_ModelData.CheckState = CheckState.Unchecked
        End If

        If pf.PrintSectionNewPage = True Then
            Me.CHK_NewPage.CheckState = CheckState.Checked
        Else
            Me.CHK_NewPage.CheckState = CheckState.Unchecked
        End If

        For Each Key In pf.General.Keys
            If pf.General.Item(Key).Show = True Then
                Me.LST_General.AFTListAdd(pf.General.Item(Key).Text, k)
                If pf.General.Item(Key).Selected Then
                    SelectedList.Add(k)
                End If
                k = k + 1
            End If
        Next

        'set the listbox to not select anything.
        Me.LST_General.SelectedIndex = -1

        For Each index In SelectedList
            Me.LST_General.SetItemChecked(index, True)
        Next
        SelectedList.Clear()
        'reset the counter
        k = 0

        For Each Type In pf.Pipe.Keys
            If pf.Pipe.Item(Type).Show = True Then
                Me.LST_Pipes.AFTListAdd(pf.Pipe.Item((Type)).Text, k)
                If pf.Pipe.Item(Type).Selected Then
                    SelectedList.Add(k)
                End If
                k = k + 1
            End If
        Next
        'set the listbox to not select anything.
        Me.LST_Pipes.SelectedIndex = -1

        For Each index In SelectedList
            Me.LST_Pipes.SetItemChecked(index, True)
        Next

        SelectedList.Clear()
        k = 0

        For Each Type In pf.Junction.Keys
            If pf.Junction.Item(Type).Show = True Then
                Me.LST_Junctions.AFTListAdd(pf.Junction.Item((Type)).Text, k)
                If pf.Junction.Item(Type).Selected Then
                    SelectedList.Add(k)
                End If
                k = k + 1
            End If
        Next

        'set the listbox to not select anything.
        Me.LST_Junctions.SelectedIndex = -1

        For Each index In SelectedList
            Me.LST_Junctions.SetItemChecked(index, True)
        Next

        SelectedList.Clear()
        k = 0

        ' Special items are loaded only when automated sizing is used anywhere, even though
        ' SetUpFormBeforeLoad may show this list for cost calculation alone.
        If IsAutomatedSizingUsedAny() Then
            For Each Type In pf.Special.Keys
                If pf.Special.Item(Type).Show = True Then
                    Me.LST_Special.AFTListAdd(pf.Special.Item((Type)).Text, k)
                    If pf.Special.Item(Type).Selected Then
                        SelectedList.Add(k)
                    End If
                    k = k + 1
                End If
            Next

            'set the listbox to not select anything.
            Me.LST_Special.SelectedIndex = -1

            For Each index In SelectedList
                Me.LST_Special.SetItemChecked(index, True)
            Next

            SelectedList.Clear()
            k = 0
        End If

    End Sub

    ''' <summary>
    ''' Only in the output window or batch mode, the pipe rows with list values 1 and 2 exclude each
    ''' other. When the selected row is checked and its value is 1, the row with value 2 is
    ''' unchecked, and the other way round. AFTListGetIndex turns a value into a row index, and a
    ''' result below 0 leaves everything as it is.
    ''' </summary>
    Private Sub LST_Pipes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Pipes.SelectedIndexChanged
        'This routine will make sure that the selected checklist box can only
        'be seleceted once. not being checked and unchecked twice.
        If (FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.OUTPUT_WINDOW) Or BatchMode Then
            With LST_Pipes
                If .SelectedIndex >= 0 Then
                    If .GetItemChecked(.SelectedIndex) Then
                        Dim thisIndex As Integer = LST_Pipes.AFTListSelectedValue
                        Dim Idx As Integer = -1
                        Select Case thisIndex
                            Case 1
                                Idx = LST_Pipes.AFTListGetIndex(2)
                            Case 2
                                Idx = LST_Pipes.AFTListGetIndex(1)
                        End Select
                        If Idx >= 0 Then
                            .SetItemChecked(Idx, False)
                        End If
                    End If
                End If
            End With
        End If

    End Sub


    ''' <summary>
    ''' Setting the type shows the font and format frames only for Print and the delimited-format
    ''' frame only for Export. Export and save captions depend on mvarFormUsageType, so if nothing
    ''' matches that value the caption keeps its previous text.
    ''' </summary>
    Friend Property FormatType() As FormatOutputEnum
        Get
            FormatType = mvarFormatType
        End Get
        Set(ByVal Value As FormatOutputEnum)
            mvarFormatType = Value

            'Set the caption correctly.
            Select Case mvarFormatType
                Case GlobalMod.FormatOutputEnum.Print
                    Me.FRA_Font.Visible = True
                    Me.FRA_Format.Visible = True
                    Me.BTN_Font.Visible = True
                    Me.FRM_Format.Visible = False
                    Me.Text = "Print Content"
                Case GlobalMod.FormatOutputEnum.Export
                    Me.FRA_Font.Visible = False
                    ' Export hides this separator label, and no other case makes it visible again.
                    Me.lblSep1.Visible = False
                    Me.FRA_Format.Visible = False
                    Me.BTN_Font.Visible = False
                    Me.FRM_Format.Visible = True
                    If mvarFormUsageType = formusageEnum.formUsageInput Then
                        Me.Text = "Export Model Data"
                    Else
                        If mvarFormUsageType = formusageEnum.formUsageOutput Then
                            Me.Text = "Export Output"
                        End If
                    End If
                Case FormatOutputEnum.SaveText, FormatOutputEnum.SaveTextAs
                    Me.FRA_Font.Visible = False
                    Me.FRA_Format.Visible = False
                    Me.BTN_Font.Visible = False
                    Me.FRM_Format.Visible = False
                    If mvarFormUsageType = formusageEnum.formUsageInput Then
                        Me.Text = "Save Model Data to File"
                    Else
                        If mvarFormUsageType = formusageEnum.formUsageOutput Then
                            Me.Text = "Save Output"
                        End If
                    End If
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The All, Invert and None buttons pass -1, 1 and 0 to ListSelect. The pipe buttons omit the
    ''' third argument, which the other lists pass as True.
    ''' </summary>
    Private Sub BTN_SelectGeneral_All_Click(sender As Object, e As EventArgs) Handles BTN_SelectGeneral_All.Click
        ListSelect(-1, Me.LST_General, True)
    End Sub

    Private Sub BTN_SelectGeneral_Invert_Click(sender As Object, e As EventArgs) Handles BTN_SelectGeneral_Invert.Click
        ListSelect(1, Me.LST_General, True)
    End Sub

    Private Sub BTN_SelectGeneral_None_Click(sender As Object, e As EventArgs) Handles BTN_SelectGeneral_None.Click
        ListSelect(0, Me.LST_General, True)
    End Sub

    Private Sub BTN_SelectPipe_All_Click(sender As Object, e As EventArgs) Handles BTN_SelectPipe_All.Click
        ' When EXE_Mode is set, any error raised by ListSelect is ignored.
        If EXE_Mode Then On Error Resume Next

        ListSelect(-1, Me.LST_Pipes)
    End Sub

    Private Sub BTN_SelectPipe_Invert_Click(sender As Object, e As EventArgs) Handles BTN_SelectPipe_Invert.Click
        If EXE_Mode Then On Error Resume Next

        ListSelect(1, Me.LST_Pipes)
    End Sub

    Private Sub BTN_SelectPipe_None_Click(sender As Object, e As EventArgs) Handles BTN_SelectPipe_None.Click
        If EXE_Mode Then On Error Resume Next

        ListSelect(0, Me.LST_Pipes)
    End Sub

    Private Sub BTN_SelectJct_All_Click(sender As Object, e As EventArgs) Handles BTN_SelectJct_All.Click
        ListSelect(-1, Me.LST_Junctions, True)
    End Sub

    Private Sub BTN_SelectJct_Invert_Click(sender As Object, e As EventArgs) Handles BTN_SelectJct_Invert.Click
        ListSelect(1, Me.LST_Junctions, True)
    End Sub

    Private Sub BTN_SelectJct_None_Click(sender As Object, e As EventArgs) Handles BTN_SelectJct_None.Click
        ListSelect(0, Me.LST_Junctions, True)
    End Sub

    Private Sub BTN_SelectSpecial_All_Click(sender As Object, e As EventArgs) Handles BTN_SelectSpecial_All.Click
        ListSelect(-1, Me.LST_Special, True)
    End Sub

    Private Sub BTN_SelectSpecial_Invert_Click(sender As Object, e As EventArgs) Handles BTN_SelectSpecial_Invert.Click
        ListSelect(1, Me.LST_Special, True)
    End Sub

    Private Sub BTN_SelectSpecial_None_Click(sender As Object, e As EventArgs) Handles BTN_SelectSpecial_None.Click
        ListSelect(0, Me.LST_Special, True)
    End Sub

    ''' <summary>
    ''' Sets up both print formats on their window's tabs and collects them in an ExportControls
    ''' set. From the model data window only the input format is exported; from the output window
    ''' the output format is, preceded by the input format when the model data box is checked. Each
    ''' grid or list box found becomes one worksheet in the chosen workbook.
    ''' </summary>
    Private Sub ExportToExcel()
        'Purpose:       This subroutine will put all the information on a XL Spreadsheet.
        '               Each flexgrid or other control
        'Inputs:        None
        'Outputs:       Output file
        'Date:          Nov/7/2011

        'Local Dimensions:
        Dim status As Windows.Forms.DialogResult
        Dim OLDexp As ExportControls
        Dim pfOutput As PrintFormatProps
        Dim pfInput As PrintFormatProps

        'Copy the formats that we are interested in outputting.
        pfOutput = FORMOutput.PrintFormat
        pfInput = FORMInput.PrintFormat

        pfInput.Setup(FORMInput.TAB_MDGeneral, FORMInput.TAB_MDPipes, FORMInput.TAB_MDJunctions, Nothing, True)
        pfOutput.Setup(FORMOutput.TAB_GeneralOutput, FORMOutput.TAB_PipeOutput, FORMOutput.TAB_JunctionOutput, Nothing, True)

        OLDexp = New ExportControls

        'Determine what information is being exported.
        If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.MODEL_DATA_WINDOW Then
            'Model Data
            'Put in the Formatinfo.
            OLDexp.AddPrintformat(pfInput)
        Else
            'Ouput
            'Only output information.
            If Me.CHK_ModelData.Checked Then
                OLDexp.AddPrintformat(pfInput)
            End If

            OLDexp.AddPrintformat(pfOutput)

        End If

        'get the name of the Excel file to save into.
        status = DisplaySaveFileDialog("Save to Excel", "Excel Workbook (*.xlsx)|*.xlsx|All (*.*)|*.*", ".xlsx", "*.xlsx", Me)

        If status = Windows.Forms.DialogResult.OK Then

            'Check the File exists - delete it if the user says this is ok....
            If System.IO.File.Exists(FORMMDI.CMDialogSave.FileName) Then

                ' This file already exist. The user has a chance to exit or 
                ' continue and delete it.

                Dim SD3 As New System.Text.StringBuilder
                SD3.AppendLine("File already exists. Do you want to overwrite the existing file or append to the existing file?")
                SD3.AppendLine()
                SD3.AppendLine("Select 'Yes' to overwrite the existing file.")
                SD3.AppendLine("Select 'No' to append to the existing file.")
                SD3.AppendLine("Select 'Cancel' to cancel this process.")

                ' Yes deletes the file, No keeps it so the sheets are written into it, and Cancel,
                ' the default button, stops the export.
                status = ShowMessage(SD3, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button3, Nothing)


                If status = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                ElseIf status = Windows.Forms.DialogResult.No Then
                    'Just leave the options as they are.

                ElseIf status = Windows.Forms.DialogResult.Yes Then

                    Try
                        ' Delete the old output file.
                        System.IO.File.Delete(FORMMDI.CMDialogSave.FileName)

                    Catch ex As Exception
                        ' A failed delete is reported and nothing is exported.
                        ShowMessage(ex)
                        Exit Sub
                    End Try

                End If
            End If

            Try

                'Export each grid in the OLD
                Dim StrMessage As String
                For Each ExctrlDev As ExportControl In OLDexp
                    ' Sheets from an entry whose name starts with "I" get the prefix "(I) ", for
                    ' example "(I) Pipes"; other entries get none.
                    If ExctrlDev.Name.Substring(0, 1) = "I" Then
                        StrMessage = "(" & ExctrlDev.Name.Substring(0, 1) & ") "
                    Else
                        StrMessage = ""
                    End If

                    'Export each control.
                    For Each ExctrlC As ExportControl In ExctrlDev.Children
                        'Get the flexgrid and export it.
                        Select Case True

                            Case TypeOf ExctrlC.CTRL Is C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

                                'Status update.
                                Try
                                    ' Controls whose parent has no parent of its own are skipped.
                                    ' An exception raised by this check, such as a missing parent,
                                    ' is swallowed and the control is exported anyway.
                                    If ExctrlC.CTRL.Parent.Parent Is Nothing Then
                                        Continue For
                                    End If
                                Catch ex As Exception

                                End Try
                                ShowStatus("Exporting Table " & ExctrlC.Name & "...")
                                Application.DoEvents()

                                Dim g As C1FlexGridClassic = CType(ExctrlC.CTRL, C1FlexGridClassic)

                                ' Sheet names have "&&" turned into "&", slashes and " Results"
                                ' removed, and are cut to 30 characters, so "Pipe && Valve
                                ' Results" becomes "Pipe & Valve".
                                Dim Name As String = ExctrlC.Name.Replace("&&", "&").Replace("/", "").Replace(" Results", "")
                                If Name.Length > 30 Then
                                    Name = Name.Substring(0, 30)
                                End If
                                ' Only visible rows and columns are written.
                                g.SaveExcel(FORMMDI.CMDialogSave.FileName, StrMessage & Name, C1.Win.C1FlexGrid.FileFlags.VisibleOnly)


                            Case TypeOf ExctrlC.CTRL Is System.Windows.Forms.ListBox
                                'Get the listbox and export it.

                                'Status update.
                                Try
                                    If ExctrlC.CTRL.Parent.Parent Is Nothing Then
                                        Continue For
                                    End If
                                Catch ex As Exception

                                End Try
                                ShowStatus("Exporting Text " & ExctrlC.Name & "...")
                                Application.DoEvents()

                                Dim lb1 As System.Windows.Forms.ListBox = CType(ExctrlC.CTRL, System.Windows.Forms.ListBox)
                                ' A list box is copied into a temporary one-column grid, one row
                                ' per item, so it can use the same SaveExcel call; its sheet name
                                ' is not shortened.
                                Dim c1c As New C1FlexGridClassic
                                c1c.Rows = lb1.Items.Count

                                'Fill c1c with the information from the listbox.
                                For i As Integer = 0 To lb1.Items.Count - 1
                                    c1c.Cell(CellPropertySettings.flexcpText, i, 0) = lb1.Items(i).ToString
                                Next

                                c1c.SaveExcel(FORMMDI.CMDialogSave.FileName, StrMessage & ExctrlC.Name.Replace("&&", "&"), C1.Win.C1FlexGrid.FileFlags.VisibleOnly)

                            Case Else

                        End Select

                    Next

                    'Check for automated sizing summary and output if requred.
                    If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.MODEL_DATA_WINDOW And IsAutomatedSizingUsedAny _
                        And Not DiagramTreeModule.FormSizingSummary Is Nothing Then
                        'A summary is avaliable - get it and save it.
                        ShowStatus("Exporting Text Sizing Summary...")
                        Application.DoEvents()

                        Dim data As String = DiagramTreeModule.FormSizingSummary.BuildTreeData
                        ' The summary text is split on carriage returns and any line feeds are
                        ' stripped, giving one grid row per line.
                        Dim lines() As String = data.Split(Chr(13))
                        Dim c As New C1FlexGridClassic
                        c.Rows = 0
                        c.FixedCols = 0
                        For x = 0 To lines.Length - 1
                            c.AddItem(lines(x).Replace(Convert.ToChar(10), ""))

                        Next
                        c.SaveExcel(FORMMDI.CMDialogSave.FileName, "Sizing Summary", C1.Win.C1FlexGrid.FileFlags.VisibleOnly)
                    End If

                Next

            Catch ex As Exception
                ' Any failure during the export is reported and the form stays open, and no
                ' completion message is shown.
                ShowMessage(ex)
                Exit Sub
            End Try


        Else
            ' Closing the save dialog without OK ends the export silently.
            Exit Sub
        End If

        ' This is reached only when the Try block completes without an error.
        ShowMessage("Export Complete.")
        ShowStatus("Export Complete")
        ' The form closes only after a complete export.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Pumps the message queue so the status label repaints during a long export.
    ''' </summary>
    Public Sub ShowStatus(txt As String)
        Me.lblstatus.Text = txt
        System.Windows.Forms.Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Checks each item from its own export member through late binding, so every item in the list
    ''' must expose that member or the call fails at run time.
    ''' </summary>
    Public Sub CheckChecks(chklist As System.Windows.Forms.CheckedListBox)

        For i As Integer = 0 To chklist.Items.Count - 1
            chklist.SetItemChecked(i, chklist.Items(i).export)
        Next

    End Sub

    ''' <summary>
    ''' One handler for all three radio buttons: the quote and delimiter controls are enabled only
    ''' for delimited output.
    ''' </summary>
    Private Sub OPT_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Delimit.CheckedChanged, OPT_PreFormatted.CheckedChanged, Opt_Format_Excel.CheckedChanged
        If OPT_Delimit.Checked = True Then
            Me.CHK_Quotes.Enabled = True
            Me.cmb_Delimiter.Enabled = True
        Else
            Me.CHK_Quotes.Enabled = False
            Me.cmb_Delimiter.Enabled = False
        End If

    End Sub

End Class
