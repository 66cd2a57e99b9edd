' Shows a block of text lines in a dialog, either as a plain information box with a Close button,
' as an OK/Cancel question or as a Yes/No/Cancel question, and lets the user copy the lines or
' save them to a file. Callers fill LST_Info, or LSV_Info for tabular data, through the ShowData*,
' ShowOKCancel*, ShowYesNoCancel* or LoadListViewData routines, which add lines between BindStart
' (only when ClearList is set) and BindEnd. The Show routines then lay out the buttons and set
' mvarFormUsage, which the Activated handler reads to pick the button that takes focus. The button
' handlers record the answer in Cancelled, ResponseYesorNo and DialogResult, for the caller to
' read after the form closes. In BatchMode the Show routines skip the layout: they write the lines
' to the batch error log and close the form through the Close or OK handler.
Imports RENVEVIAHelper

Partial Friend Class InfoForm

    ''' <summary>
    ''' Only the Cancel button sets this to True. Load and the Yes and No buttons set it back to
    ''' False, and OK and Close leave it unchanged.
    ''' </summary>
    Friend Cancelled As Boolean
    ''' <summary>
    ''' Holds the Yes, No or Cancel answer. Load starts it at Cancel, so a form closed without one
    ''' of those three buttons still reads as Cancel.
    ''' </summary>
    Friend ResponseYesorNo As System.Windows.Forms.DialogResult
    ''' <summary>
    ''' The Show routines set this to formusageInfo or formusageInfoQuestion, and the Activated
    ''' handler reads it to choose which button takes focus.
    ''' </summary>
    Private mvarFormUsage As formusageEnum
    ''' <summary>
    ''' Zero means no help: BTN_Help_Click does nothing and both question layouts hide the Help
    ''' button. A positive value is passed to Get_Help.
    ''' </summary>
    Friend HelpTopic As Integer = 0
    ''' <summary>
    ''' Backing value for SizeInfo. ShowData grows the list by 0, 1500 or 3000 for values 0, 1 or 2.
    ''' </summary>
    Private mvarSizeInfo As Integer = 0
    Friend Sub HideHelp()
        BTN_Help.Visible = False
    End Sub
    ''' <summary>
    ''' Writes the header and then every line of LST_Info to the batch error log, one call per line,
    ''' each passed through the shared SolveMod.BatchErrorArrayString. With ShowHeaderAndTabs set,
    ''' an error line and the form caption come first, and the header and lines are indented by a
    ''' tab. The Show routines pass False, so their output has no tabs.
    ''' </summary>
    Friend Sub PrintFormToBatchLog(Optional ByVal ShowHeaderAndTabs As Boolean = False)
        Dim Tabs As String

        Tabs = ""
        If ShowHeaderAndTabs Then
            Tabs = vbTab
            SolveMod.BatchErrorArrayString = "  - Error: See information below" : Call Solver3.AddStringToBatchErrorArray(SolveMod.BatchErrorArrayString)
            SolveMod.BatchErrorArrayString = vbTab & Text : Call Solver3.AddStringToBatchErrorArray(SolveMod.BatchErrorArrayString)
        End If

        With LST_Info
            SolveMod.BatchErrorArrayString = Tabs & LBL_Header.Text : Call Solver3.AddStringToBatchErrorArray(SolveMod.BatchErrorArrayString)
            ' Only LST_Info is read here, so rows placed in LSV_Info are not logged.
            For i = 0 To .AFTList.Count - 1
                SolveMod.BatchErrorArrayString = Tabs & LST_Info.AFTList(i).Name : Call Solver3.AddStringToBatchErrorArray(SolveMod.BatchErrorArrayString)
            Next i
        End With

    End Sub
    ''' <summary>
    ''' Cancel is the one button that sets Cancelled. It also records Cancel in both ResponseYesorNo
    ''' and DialogResult before closing.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        Cancelled = True
        ResponseYesorNo = System.Windows.Forms.DialogResult.Cancel
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Close and OK both return DialogResult.OK and leave Cancelled and ResponseYesorNo untouched.
    ''' </summary>
    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click

        If HelpTopic > 0 Then Call Get_Help(HelpTopic)

    End Sub

    ''' <summary>
    ''' Records No in both ResponseYesorNo and DialogResult, and clears Cancelled.
    ''' </summary>
    Private Sub BTN_No_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_No.Click

        Cancelled = False
        ResponseYesorNo = System.Windows.Forms.DialogResult.No
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()

    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub BTN_Yes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Yes.Click

        Cancelled = False
        ResponseYesorNo = System.Windows.Forms.DialogResult.Yes
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()

    End Sub

    ''' <summary>
    ''' In information mode Close takes focus; in either question mode OK does. In the Yes/No/Cancel
    ''' layout OK is hidden and disabled, so focus stays where it was. Any error jumps to the empty
    ''' Exception label and is ignored.
    ''' </summary>
    Private Sub InfoForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        On Error GoTo Exception

        If mvarFormUsage = formusageEnum.formusageInfo Then
            With BTN_Close
                If .Visible And .Enabled Then
                    .Focus()
                End If
            End With
        Else
            With BTN_OK
                If .Visible And .Enabled Then
                    .Focus()
                End If
            End With
        End If

        Exit Sub

Exception:

    End Sub

    Private Sub InfoForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then


        ElseIf KeyCode = 112 Then
            ' Key code 112 is F1, which acts like the Help button.
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' Applies fonts, then resets the answer fields. A form closed by any means other than Yes, No
    ''' or Cancel therefore reports Cancelled False and ResponseYesorNo Cancel.
    ''' </summary>
    Private Sub InfoForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Call SetFonts(Me)
        Cancelled = False
        ResponseYesorNo = System.Windows.Forms.DialogResult.Cancel

    End Sub

    ''' <summary>
    ''' Copies all lines of LST_Info to the clipboard joined by CR LF, without the header. An empty
    ''' list exits before the clipboard is touched. If the lines join to an empty string, the
    ''' clipboard is cleared and left empty.
    ''' </summary>
    Private Sub BTN_Copy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Copy.Click

        Dim s As String

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        With LST_Info
            If .AFTList.Count = 0 Then
                Exit Sub
            End If

            s = .AFTList(0).Name
            For I As Integer = 1 To .AFTList.Count - 1
                s = s & Chr(13) & Chr(10) & LST_Info.AFTList(I).Name
            Next I
        End With

        My.Computer.Clipboard.Clear()
        If Not String.IsNullOrEmpty(s) Then My.Computer.Clipboard.SetText(s)

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Saves the header, a blank line and then every line of LST_Info to a text file. Nothing is
    ''' written unless the save dialog returns OK. The path is then read from
    ''' GlobalMod.FORMMDI.CMDialogSave.
    ''' </summary>
    Private Sub BTN_File_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_File.Click

        Dim n As DialogResult
        Dim lFileNumber As Integer

        n = DisplaySaveFileDialog("Save Information As", "Text (*.txt)|*.txt|Data (*.dat)|*.dat", ".txt", "*.txt", Me, Nothing, True)
        If n <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' FreeFile supplies an unused file number for the VB file functions used below.
        lFileNumber = FreeFile()

        ' OpenMode.Output creates the file, or replaces any existing content.
        FileOpen(lFileNumber, GlobalMod.FORMMDI.CMDialogSave.FileName, OpenMode.Output)

        With LST_Info
            PrintLine(lFileNumber, LBL_Header.Text)
            PrintLine(lFileNumber, "")
            For I As Integer = 0 To .AFTList.Count - 1
                PrintLine(lFileNumber, LST_Info.AFTList(I).Name)
            Next I
        End With


        FileClose(lFileNumber)

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Friend Sub ShowData(ByVal x As Integer, ByVal y As Integer, Optional ByVal BindListData As Boolean = True)
        Dim Cust_TimeSeriesDerivative As Single
        Dim MousePointer As System.Windows.Forms.Cursor

        ' Errors are skipped only when EXE_Mode is set; otherwise they propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        mvarFormUsage = formusageEnum.formusageInfo

        If BindListData Then LST_Info.BindEnd()

        ' In BatchMode nothing is laid out. The lines go to the batch log, and the form is closed
        ' through whichever of Close or OK is visible, giving DialogResult.OK.
        If BatchMode Then
            Call PrintFormToBatchLog(False)
            If BTN_Close.Visible Then Call BTN_Close_Click(BTN_Close, New System.EventArgs())
            If BTN_OK.Visible Then Call BTN_OK_Click(BTN_OK, New System.EventArgs())
            Exit Sub
        End If

        PNL_YesNoOkCancel.Visible = False
        FRM_QuestionControls.Visible = False

        ' Any SizeInfo other than 1 or 2 leaves the extra height at 0.
        Select Case SizeInfo
            Case 0
                Cust_TimeSeriesDerivative = 0.0!
            Case 1
                Cust_TimeSeriesDerivative = 1500.0!
            Case 2
                Cust_TimeSeriesDerivative = 3000.0!
        End Select

        ' ButtonTopOffset is how far the info frame sat below the hidden question frame. Example:
        ' info frame top 120, question frame top 40, SizeInfo 1 and form height 400. The frame
        ' moves to 40, the frame and list grow by 1500, the buttons move down 1500, and the form
        ' height becomes 400 - 80 + 1500 + 25 = 1845.
        Dim ButtonTopOffset As Single = FRM_InfoControls.Top - FRM_QuestionControls.Top
        FRM_InfoControls.Top = FRM_QuestionControls.Top
        FRM_InfoControls.Height += Cust_TimeSeriesDerivative
        LST_Info.Height += Cust_TimeSeriesDerivative
        BTN_Copy.Top += Cust_TimeSeriesDerivative
        BTN_File.Top += Cust_TimeSeriesDerivative
        BTN_Help.Top += Cust_TimeSeriesDerivative
        BTN_Close.Top += Cust_TimeSeriesDerivative
        Me.Height = Me.Height - ButtonTopOffset + Cust_TimeSeriesDerivative + 25

        With Me
            ' A form that would run past the bottom or right edge of the primary screen is pulled
            ' back so that edge meets the screen edge. This runs before x and y are applied, so an
            ' explicit position is used without this adjustment.
            If (.Top + .Height) > Screen.PrimaryScreen.Bounds.Height Then
                .Top = Screen.PrimaryScreen.Bounds.Height - .Height
            End If
            If (.Left + .Width) > Screen.PrimaryScreen.Bounds.Width Then
                .Left = Screen.PrimaryScreen.Bounds.Width - .Width
            End If
        End With

        MousePointer = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' x and y both 0 means no position was given, so the form centres on its parent. Any other
        ' pair sets Left and Top directly.
        If x = 0 And y = 0 Then
            Me.StartPosition = FormStartPosition.CenterParent
        Else
            Me.Left = x
            Me.Top = y
        End If

        System.Windows.Forms.Cursor.Current = MousePointer

    End Sub

    ''' <summary>
    ''' Switches to the OK/Cancel layout: Yes, No and Close are hidden, OK is shown, and the
    ''' OK/Cancel pair and the Copy/File/Help row are re-centred in their panels. The form's size
    ''' and position are left as they are.
    ''' </summary>
    Friend Sub ShowOKCancel()
        Dim MousePointer As System.Windows.Forms.Cursor
        Dim ButtonWidth As Single
        Dim TwoButtonOffset As Single

        If EXE_Mode Then On Error Resume Next

        mvarFormUsage = formusageEnum.formusageInfoQuestion
        LST_Info.BindEnd()

        If BatchMode Then
            Call PrintFormToBatchLog(False)
            If BTN_Close.Visible Then Call BTN_Close_Click(BTN_Close, New System.EventArgs())
            If BTN_OK.Visible Then Call BTN_OK_Click(BTN_OK, New System.EventArgs())
            Exit Sub
        End If

        BTN_Yes.Visible = False
        BTN_Yes.Enabled = False
        BTN_No.Visible = False
        BTN_No.Enabled = False
        BTN_OK.Visible = True
        BTN_OK.Enabled = True

        PNL_YesNoOkCancel.BorderShowTop = False
        PNL_YesNoOkCancel.BorderShowBottom = True
        PNL_SecondayButtons.Dock = DockStyle.Top

        ' ButtonWidth holds the panel's centre, and the original gap between OK and Cancel is
        ' split evenly around it. Example: a panel 300 wide, OK at 50 and 75 wide, and Cancel at
        ' 135 give a gap of 10. OK moves to 150 - 5 - 75 = 70 and Cancel to 155.
        ButtonWidth = PNL_YesNoOkCancel.Width / 2
        TwoButtonOffset = BTN_Cancel.Left - BTN_OK.Left - BTN_OK.Width
        BTN_OK.Left = ButtonWidth - TwoButtonOffset / 2 - BTN_OK.Width
        BTN_Cancel.Left = ButtonWidth + TwoButtonOffset / 2

        BTN_Close.Visible = False
        ButtonWidth = PNL_SecondayButtons.Width / 2
        ' Without a help topic, Copy and File are centred as a pair and Help is hidden. With one,
        ' File is centred, and Copy and Help sit on either side of it at the original Copy-to-File
        ' gap.
        If HelpTopic = 0 Then
            TwoButtonOffset = BTN_File.Left - BTN_Copy.Left - BTN_Copy.Width
            BTN_Copy.Left = ButtonWidth - TwoButtonOffset / 2 - BTN_Copy.Width
            BTN_File.Left = ButtonWidth + TwoButtonOffset / 2
            BTN_Help.Visible = False
        Else
            TwoButtonOffset = BTN_File.Left - BTN_Copy.Left - BTN_Copy.Width
            BTN_File.Left = (ButtonWidth - (BTN_File.Width / 2))
            BTN_Copy.Left = BTN_File.Left - TwoButtonOffset - BTN_Copy.Width
            BTN_Help.Left = BTN_File.Left + BTN_File.Width + TwoButtonOffset
        End If

        MousePointer = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.Default
        System.Windows.Forms.Cursor.Current = MousePointer

    End Sub

    ''' <summary>
    ''' Follows the same flow as ShowOKCancel, but shows Yes, No and Cancel, hides OK and makes the
    ''' question panel visible.
    ''' </summary>
    Friend Sub ShowYesNoCancel()
        Dim MousePointer As System.Windows.Forms.Cursor
        Dim ButtonWidth As Single
        Dim TwoButtonOffset As Single

        If EXE_Mode Then On Error Resume Next

        mvarFormUsage = formusageEnum.formusageInfoQuestion

        LST_Info.BindEnd()

        If BatchMode Then
            Call PrintFormToBatchLog(False)
            If BTN_Close.Visible Then Call BTN_Close_Click(BTN_Close, New System.EventArgs())
            If BTN_OK.Visible Then Call BTN_OK_Click(BTN_OK, New System.EventArgs())
            Exit Sub
        End If

        BTN_Yes.Visible = True
        BTN_Yes.Enabled = True
        BTN_No.Visible = True
        BTN_No.Enabled = True
        BTN_OK.Visible = False
        BTN_OK.Enabled = False
        PNL_YesNoOkCancel.Visible = True
        PNL_SecondayButtons.Dock = DockStyle.Top

        PNL_YesNoOkCancel.BorderShowTop = False
        PNL_YesNoOkCancel.BorderShowBottom = True

        ' No is centred, and Yes and Cancel sit on either side of it at the original Yes-to-No
        ' gap. Example: a panel 300 wide, buttons 76 wide and a gap of 10 put No at 112, Yes at
        ' 112 - 10 - 76 = 26 and Cancel at 112 + 76 + 10 = 198.
        ButtonWidth = PNL_YesNoOkCancel.Width / 2
        TwoButtonOffset = BTN_No.Left - BTN_Yes.Left - BTN_Yes.Width
        BTN_No.Left = ButtonWidth - BTN_No.Width / 2
        BTN_Yes.Left = BTN_No.Left - TwoButtonOffset - BTN_Yes.Width
        BTN_Cancel.Left = BTN_No.Left + BTN_No.Width + TwoButtonOffset

        BTN_Close.Visible = False
        ButtonWidth = PNL_SecondayButtons.Width / 2
        If HelpTopic = 0 Then
            TwoButtonOffset = BTN_File.Left - BTN_Copy.Left - BTN_Copy.Width
            BTN_Copy.Left = ButtonWidth - TwoButtonOffset / 2 - BTN_Copy.Width
            BTN_File.Left = ButtonWidth + TwoButtonOffset / 2
            BTN_Help.Visible = False
        Else
            TwoButtonOffset = BTN_File.Left - BTN_Copy.Left - BTN_Copy.Width
            BTN_File.Left = (ButtonWidth - (BTN_File.Width / 2))
            BTN_Copy.Left = BTN_File.Left - TwoButtonOffset - BTN_Copy.Width
            BTN_Help.Left = BTN_File.Left + BTN_File.Width + TwoButtonOffset
        End If

        MousePointer = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.Default
        System.Windows.Forms.Cursor.Current = MousePointer

    End Sub

    Private Function GetQuestionBoxHeight() As Single

        GetQuestionBoxHeight = LBL_Question.Height

    End Function

    ''' <summary>
    ''' Expects a 1-based array: entries 1 to NumLines are added and index 0 is ignored. ShowData
    ''' lays out the form only when ShowFormNow is set.
    ''' </summary>
    Friend Sub ShowDataWithArray(ByVal x As Integer, ByVal y As Integer, ByRef DataString() As String, ByRef NumLines As Integer, _
    Optional ByRef ClearList As Boolean = True, Optional ByRef ShowFormNow As Boolean = True)
        Dim I As Integer

        With LST_Info
            If ClearList Then .BindStart()

            For I = 1 To NumLines
                .AFTListAdd(DataString(I), -1)
            Next I
            .BindEnd()
        End With

        If ShowFormNow Then
            Call ShowData(x, y)
        End If

    End Sub
    ''' <summary>
    ''' Copies the 0-based list into a 1-based array so ShowDataWithArray can read it. Example: a
    ''' list of 3 strings gives ColData(0 To 3), with slot 0 empty and NumLines 3.
    ''' </summary>
    Friend Sub ShowDataWithList(ByVal x As Integer, ByVal y As Integer, ByRef DataList As List(Of String), _
    Optional ByRef ClearList As Boolean = True, Optional ByRef ShowFormNow As Boolean = True)
        Dim ColData() As String
        Dim Data() As String
        Dim I As Integer

        Data = DataList.ToArray

        ReDim ColData(Data.Length)
        For I = 0 To Data.Length - 1
            ColData(I + 1) = Data(I)
        Next I

        Me.ShowDataWithArray(x, y, ColData, ColData.Length - 1, ClearList, ShowFormNow)

    End Sub

    Friend Sub ShowDataWithStringBuilder(ByVal x As Integer, ByVal y As Integer, ByRef StringBuilder As Text.StringBuilder, _
    Optional ByRef ClearList As Boolean = True, Optional ByRef ShowFormNow As Boolean = True)
        Dim ColData() As String
        Dim Data() As String
        Dim I As Integer
        Dim sData As String

        sData = StringBuilder.ToString
        ' Splitting with StringSplitOptions.None keeps empty pieces, so text ending in a newline
        ' yields an empty last line. "a" & NewLine & "b" & NewLine gives three lines.
        Data = sData.Split(New String() {Environment.NewLine}, StringSplitOptions.None)

        ReDim ColData(Data.Length)
        For I = 0 To Data.Length - 1
            ColData(I + 1) = Data(I)
        Next I

        Me.ShowDataWithArray(x, y, ColData, ColData.Length - 1, ClearList, ShowFormNow)

    End Sub

    ''' <summary>
    ''' Unlike the ShowData routines, this reads the array from index 0 and does no layout. An empty
    ''' array gives an upper bound of -1, so no lines are added, but BindEnd still runs.
    ''' </summary>
    Friend Sub LoadListViewData(ByRef DataString() As String, Optional ByRef ClearList As Boolean = True)
        Dim lNumLines As Integer
        Dim I As Integer

        lNumLines = DataString.Length - 1

        With LST_Info
            If ClearList Then .BindStart()

            For I = 0 To lNumLines
                .AFTListAdd(DataString(I), -1)
            Next I
            .BindEnd()
        End With

    End Sub
    ''' <summary>
    ''' The List and StringBuilder overloads convert their input to a 0-based array and pass it to
    ''' the array overload.
    ''' </summary>
    Friend Sub LoadListViewData(ByRef DataList As List(Of String), Optional ByRef ClearList As Boolean = True)

        Dim FillList() As String
        FillList = DataList.ToArray
        Me.LoadListViewData(FillList, ClearList)

    End Sub
    Friend Sub LoadListViewData(ByRef DataList As System.Text.StringBuilder, Optional ByRef ClearList As Boolean = True)

        Dim FillList() As String
        Dim s As String
        s = DataList.ToString
        ' Uses the same newline splitting as ShowDataWithStringBuilder, so a trailing newline adds
        ' an empty last line.
        FillList = s.Split(New String() {Environment.NewLine}, StringSplitOptions.None)
        Me.LoadListViewData(FillList, ClearList)

    End Sub

    ''' <summary>
    ''' NumLines is the last index read, inclusive. ZeroIndexArray moves the first index from 1 to
    ''' 0, so a 0-based array of n lines needs NumLines set to n - 1.
    ''' </summary>
    Friend Sub ShowOKCancelWithArray(ByRef DataString() As String, ByRef NumLines As Integer, Optional ByRef ClearList As Boolean = True, Optional ByVal ZeroIndexArray As Boolean = False)
        Dim I As Integer

        With LST_Info
            If ClearList Then .BindStart()
            For I = If(ZeroIndexArray, 0, 1) To NumLines
                .AFTListAdd(DataString(I), -1)
            Next I
            .BindEnd()

        End With
        Call ShowOKCancel()

    End Sub
    ''' <summary>
    ''' Works like ShowOKCancelWithArray but reads the array from index 1 only, then switches to the
    ''' Yes/No/Cancel layout.
    ''' </summary>
    Friend Sub ShowYesNoCancelWithArray(ByRef DataString() As String, ByRef NumLines As Integer, Optional ByRef ClearList As Boolean = True)

        Dim I As Integer

        With LST_Info
            If ClearList Then .BindStart()
            For I = 1 To NumLines
                .AFTListAdd(DataString(I), -1)
            Next I
            .BindEnd()

        End With
        Call Me.ShowYesNoCancel()

    End Sub
    ''' <summary>
    ''' Shows tabular data in LSV_Info instead of LST_Info. HeaderCols and both dimensions of
    ''' DataString are read from index 1. Column 1 of each row becomes the item text and columns 2
    ''' to NumCols become its subitems. The copy, save and batch-log paths read LST_Info, not these
    ''' rows.
    ''' </summary>
    Friend Sub ShowOKCancelAsListViewWithArrays(ByRef HeaderCols() As String, ByRef NumCols As Integer, ByRef DataString(,) As String, ByRef NumLines As Integer, Optional ByRef ClearList As Boolean = True, Optional ByVal IsFirstColNumeric As Boolean = False)
        ' remove lst from view and replace with lvw'
        Dim I As Integer
        Dim c As Integer
        Dim w As Integer
        Dim w2 As Integer
        Dim wf As Integer
        Dim lvItem As System.Windows.Forms.ListViewItem
        Dim J As Integer

        LST_Info.Visible = False
        LSV_Info.Visible = True

        With LSV_Info
            ' ListView.Clear removes columns as well as items. With ClearList False, the header
            ' columns are added after any existing ones, and the width loops below cover every
            ' column.
            If ClearList Then .Clear()
            For I = 1 + 0 To NumCols
                .Columns.Add(HeaderCols(I))
            Next I
            ' A numeric first column is fixed at 100 wide and the other columns share the rest:
            ' width 500 with 5 columns gives 400 / 4 = 100 each. Otherwise all columns share
            ' equally: width 500 with 4 columns gives 125 each.
            If IsFirstColNumeric Then
                c = 100
                w = .Width - c
                w2 = Math.Floor(w / (NumCols - 1))
                .Columns.Item(0).Width = c
                For wf = 1 To .Columns.Count - 1
                    .Columns.Item(wf).Width = w2
                Next wf
            Else
                w = Math.Floor(.Width / NumCols)
                For wf = 0 To .Columns.Count - 1
                    .Columns.Item(wf).Width = w
                Next wf

            End If

            For I = 1 To NumLines
                lvItem = New System.Windows.Forms.ListViewItem
                lvItem.Text = DataString(I, 1)
                For J = 1 + 1 To NumCols
                    lvItem.SubItems.Add(DataString(I, J))
                Next J
                .Items.Add(lvItem)
            Next I
        End With

        Call ShowOKCancel()

    End Sub

    ''' <summary>
    ''' Clears any selection as soon as it is made, so the list stays display-only.
    ''' </summary>
    Private Sub LST_Info_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Info.SelectedIndexChanged
        LST_Info.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Only 0, 1 and 2 have an effect. ShowData reads the value when it lays out the form.
    ''' </summary>
    Friend Property SizeInfo() As Integer
        Get
            Return mvarSizeInfo
        End Get
        Set(ByVal value As Integer)
            mvarSizeInfo = value
        End Set
    End Property

    ''' <summary>
    ''' ShowData sets formusageInfo, which gives focus to Close. Both question layouts set
    ''' formusageInfoQuestion, which gives focus to OK.
    ''' </summary>
    Private Enum formusageEnum
        formusageInfo = 1
        formusageInfoQuestion = 2
    End Enum

End Class
