' Moves visual report preferences between the shared VisualOutput object and this form's controls,
' and lets the user edit them. LoadVisualControlOptions copies VisualOutput into the option list,
' digits box, fonts and back color. TransferVisOpt copies them back, together with the
' database-default flag and the per-pipe and per-junction show flags read from the display grids.
' BTN_RecallOptions_Click reads preferences from a chosen file or from the database file into
' VisualOutput, then refreshes the controls and the current mode's grids with LoadFlag set. When
' the source was a chosen file, it then restores the earlier VisualOutput. Most edit handlers
' clear CHK_DB, so edited settings are no longer marked as database defaults.
Option Compare Text

Imports System.IO
Imports System.Text
Imports System.Drawing.Text
Imports C1.Win.C1FlexGrid

Partial Friend Class VisualOptionsForm
    Inherits System.Windows.Forms.Form
#Region "Visual Report Generator"
    ''' <summary>
    ''' Rebuilds the three-row description list (table header, abbreviation, description) for one
    ''' output parameter. Each value is a blue subitem in column 1, and column 1 is sized to fill
    ''' whatever width column 0 leaves.
    ''' </summary>
    Private Sub UpdateParamDescription(ByRef LocalOutParam As COutputParam)

        Dim LVW_Item As System.Windows.Forms.ListViewItem
        Dim LVW_SubItem As System.Windows.Forms.ListViewItem.ListViewSubItem

        Me.LVW_OutParamDescription.Items.Clear()

        LVW_Item = New System.Windows.Forms.ListViewItem
        LVW_SubItem = New System.Windows.Forms.ListViewItem.ListViewSubItem
        With LVW_Item
            ' Without this, the item's own style would override the subitem's blue ForeColor set
            ' below.
            .UseItemStyleForSubItems = False
            .Text = "Output Window Table Header: "
            LVW_SubItem.Text = CommonStrings.Clean_String(LocalOutParam.HeaderNoUnits)
            LVW_SubItem.ForeColor = System.Drawing.Color.Blue
            LVW_Item.SubItems.Add(LVW_SubItem)

            Me.LVW_OutParamDescription.Items.Add(LVW_Item)
        End With

        LVW_Item = New System.Windows.Forms.ListViewItem
        LVW_SubItem = New System.Windows.Forms.ListViewItem.ListViewSubItem

        With LVW_Item
            .UseItemStyleForSubItems = False
            .Text = "Visual Report Abbreviation: "
            ' A trailing "=" is dropped from the abbreviation for display, so "VEL=" shows as
            ' "VEL"; text without it is shown unchanged.
            If LocalOutParam.VRText.EndsWith("=") Then
                LVW_SubItem.Text = LocalOutParam.VRText.Substring(0, LocalOutParam.VRText.Length - 1)
            Else
                LVW_SubItem.Text = LocalOutParam.VRText
            End If
            LVW_SubItem.ForeColor = System.Drawing.Color.Blue
            LVW_Item.SubItems.Add(LVW_SubItem)

            Me.LVW_OutParamDescription.Items.Add(LVW_Item)
        End With

        ' Column 0 is sized to its label text, and column 1 gets the rest of the control width
        ' less 10 pixels.
        Me.LVW_OutParamDescription.AutoResizeColumn(0, System.Windows.Forms.ColumnHeaderAutoResizeStyle.ColumnContent)
        Me.LVW_OutParamDescription.Columns.Item(1).Width = Me.LVW_OutParamDescription.Width - Me.LVW_OutParamDescription.Columns.Item(0).Width - 10

        LVW_Item = New System.Windows.Forms.ListViewItem
        LVW_SubItem = New System.Windows.Forms.ListViewItem.ListViewSubItem
        With LVW_Item
            .UseItemStyleForSubItems = False
            .Text = "Description: "
            ' The full description is also the item tooltip, so long text cut off in the column
            ' can still be read.
            .ToolTipText = LocalOutParam.Description
            LVW_SubItem.Text = LocalOutParam.Description
            LVW_SubItem.ForeColor = System.Drawing.Color.Blue
            LVW_Item.SubItems.Add(LVW_SubItem)

            Me.LVW_OutParamDescription.Items.Add(LVW_Item)
        End With

        ' The sizing is repeated after the third row is added, so column 0 also fits the
        ' "Description: " label.
        Me.LVW_OutParamDescription.AutoResizeColumn(0, System.Windows.Forms.ColumnHeaderAutoResizeStyle.ColumnContent)
        Me.LVW_OutParamDescription.Columns.Item(1).Width = Me.LVW_OutParamDescription.Width - Me.LVW_OutParamDescription.Columns.Item(0).Width - 10

    End Sub

    ''' <summary>
    ''' Any change to the text options means the settings no longer match the database defaults.
    ''' </summary>
    Private Sub LST_TextOptions_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_TextOptions.SelectedIndexChanged

        'remove database default check
        Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

    End Sub

    ''' <summary>
    ''' Each list item is found by its option value through RENVEVIAListGetIndex, not by its
    ''' position. The values match the cases in TransferVisOpt.
    ''' </summary>
    Private Sub LoadVisualControlOptions()

        ' Set generator options
        Me.LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(0), CBool(GRAPHICS.VisualOutput.ShowTitle))

        ' CBool turns any nonzero stored value into a checked item, so both -1 and 1 show as
        ' checked.
        Me.LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(1), CBool(GRAPHICS.VisualOutput.ShowFilename))

        Me.LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(4), CBool(GRAPHICS.VisualOutput.ShowScenarioName))

        Me.LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(3), CBool(GRAPHICS.VisualOutput.ShowUnits))

        ' The grid, background picture, time and sized-pipe items are only set when their feature
        ' applies; otherwise the item's check state is left as it is.
        If COMPDATA.WorkspacePref.ShowGrid = True Then
            Me.LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(5), CBool(GRAPHICS.VisualOutput.ShowGrid))
        End If

        If FORMWorkspace.BackgroundPictureExists = True Then
            Me.LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(6), CBool(GRAPHICS.VisualOutput.ShowBackgroundPicture))
        End If

        Me.LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(7), CBool(GRAPHICS.VisualOutput.UseClosedSymbols))

        Me.LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(8), CBool(GRAPHICS.VisualOutput.UseClosedStyle))

        Me.LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(11), CBool(GRAPHICS.VisualOutput.ShowWkspcSymbols))

        ' The time option is set only for transient runs of the XTS analysis type when XTS is
        ' enabled.
        If XTSEnabled And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
            Me.LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(9), CBool(GRAPHICS.VisualOutput.ShowTime))
        End If

        If GlobalMod.IsAutomatedSizingUsedAny = True Then
            Me.LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(10), CBool(GRAPHICS.VisualOutput.VRShowLinkedPipes))
        End If

        ' The digits box is matched by the text of the stored number, not by index, so the box's
        ' item order does not matter.
        Me.CMB_Digits.SelectedIndex = CommonControls.Find_ComboBox_ListIndex(Me.CMB_Digits, CommonStrings.ToSTR(GRAPHICS.VisualOutput.Digits), False, False)

        ' -1 (VB True) means auto refresh is on; TransferVisOpt writes back -1 or 0.
        If GRAPHICS.VisualOutput.AutoRefresh = -1 Then
            Me.CHK_AutoRefresh.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            Me.CHK_AutoRefresh.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        ' FontArray slots 1, 2 and 3 hold the data, title and legend fonts. The font buttons edit
        ' these slots, and TransferVisOpt copies them back into VisualOutput.
        Me.FontArray(1) = GRAPHICS.VisualOutput.Font

        Me.FontArray(2) = GRAPHICS.VisualOutput.TitleFont

        Me.FontArray(3) = GRAPHICS.VisualOutput.LegendFont

        Me.LBL_Font_Data.Text = CommonControls.GetFontString(FontArray(1))

        Me.LBL_Font_Title.Text = CommonControls.GetFontString(FontArray(2))

        Me.LBL_Font_Legend.Text = CommonControls.GetFontString(FontArray(3))

        ' An empty VRBackColor means the report follows the workspace diagram color, and the label
        ' says so; any set color is shown as a custom color.
        If GRAPHICS.VisualOutput.VRBackColor.IsEmpty = True Then
            Me.LBL_BackColor.BackColor = FORMWorkspace.DiagramWS.BackColor
            Me.LBL_BackColor.Text = "Same as Workspace"
        Else
            Me.LBL_BackColor.BackColor = GRAPHICS.VisualOutput.VRBackColor
            Me.LBL_BackColor.Text = "Custom Color"
        End If
        ' The label text color is picked from the chosen back color by IdealTextColor, so the text
        ' stays readable on dark or light backgrounds.
        Me.LBL_BackColor.ForeColor = JunctionImages.IdealTextColor(Me.LBL_BackColor.BackColor)

    End Sub

    ''' <summary>
    ''' Writes an "X" at tab stop LocalTabStop into the name of each selected list item, working
    ''' only while CheckedByUser is set. The text before the space that ends stop LocalTabStop-1 is
    ''' kept, then "X" is added, then the text after the following space.
    ''' </summary>
    Private Sub SetValueAtTab(ByRef LocalTabStop As Integer, ByRef ShowList As AFTListBox)

        Dim LocTab1 As Integer
        Dim LocTab2 As Integer
        Dim STRVR As String

        If Not CheckedByUser Then Exit Sub

        ShowList.SuspendLayout()

        ' The loop walks from the last item to the first, and each item is renamed through
        ' AFTListChangeNameText.
        For LocTab2 = ShowList.AFTList.Count - 1 To 0 Step -1
            If ShowList.GetSelected(LocTab2) = True Then
                With ShowList.AFTList.Item(LocTab2)
                    Dim STR1 As String = .Name
                    ' The inner loop finds the (LocalTabStop-1)th space. For stop 1 it does not
                    ' run, so LocTab1 stays 0 and the prefix is empty.
                    LocTab1 = 0
                    For Long_Index = 1 To LocalTabStop - 1
                        LocTab1 = STR1.IndexOf(" ", If(Long_Index = 1, LocTab1, LocTab1 + 1))
                    Next Long_Index
                    If LocalTabStop > 0 Then
                        STRVR = STR1.Substring(0, LocTab1)
                    Else
                        STRVR = ""
                    End If
                    ' This finds the next space after the prefix, and the remaining text after it
                    ' becomes the suffix.
                    LocTab1 = STR1.IndexOf(" ", LocTab1 + 1)
                    Dim STRL As String = STR1.Substring(LocTab1 + 1)
                    ShowList.AFTListChangeNameText(LocTab2, STRVR + "X" + STRL)
                    ' The item is selected again after its text is changed, so the user's
                    ' selection is kept.
                    ShowList.SetSelected(LocTab2, True)
                End With
            End If
        Next LocTab2

        ShowList.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Copies the form's controls back into VisualOutput, the database record and, unless
    ''' SavePipeJctShowSettings is False, the ShowOnVR value of each pipe and junction listed in the
    ''' display grids.
    ''' </summary>
    Private Sub TransferVisOpt(Optional ByRef SavePipeJctShowSettings As Boolean = True)

        Dim Col_DBVal As Integer
        Dim Row_DBFl As Integer
        Dim Row_JctRecord As Integer
        Dim Long_Index As Integer
        Dim Row_PipeRecord As Integer
        Dim strVRShow As String
        Dim Col_PipeVR As Integer
        Dim Col_JctVR As Integer

        'transfer database check to options object
        OUTPUT.GetDBDefault(10, Row_DBFl, Col_DBVal)

        ' The database flag is written only when CHK_DB is enabled. Record field 10 becomes 1 when
        ' the box is checked and 2 when it is not.
        With CHK_DB
            If .Enabled = True Then
                'make sure databases are loaded
                If .CheckState = System.Windows.Forms.CheckState.Checked Then
                    ' When the current default flag is 2, or ResetDBFlag is set, the options are
                    ' first recalled from the database file. Because CHK_DB is checked, the recall
                    ' reads the database, so the form matches those defaults before they are
                    ' flagged.
                    If Row_DBFl = 2 Or ResetDBFlag = True Then
                        Call BTN_RecallOptions_Click(BTN_RecallOptions, New System.EventArgs)
                    End If
                    DatabaseObj(CInteger(CStr(.Tag), False))(10) = 1
                Else
                    DatabaseObj(CInteger(CStr(.Tag), False))(10) = 2
                End If
            End If
        End With

        ' List items are matched by their Value, not their position. Any option missing from the
        ' list leaves its VisualOutput field unchanged.
        For Long_Index = 0 To LST_TextOptions.AFTList.Count - 1

            Select Case LST_TextOptions.AFTList.Item(Long_Index).Value
                Case 0 'SHOW TITLE
                    ' CInt of a Boolean gives -1 for checked and 0 for unchecked, which is the
                    ' form LoadVisualControlOptions reads back through CBool.
                    VisualOutput.ShowTitle = CInt(LST_TextOptions.GetItemChecked(Long_Index))
                Case 1 'SHOW FILENAME
                    VisualOutput.ShowFilename = CInt(LST_TextOptions.GetItemChecked(Long_Index))
                Case 4 'SHOW SCENARIO DESCRIPTION
                    VisualOutput.ShowScenarioName = CInt(LST_TextOptions.GetItemChecked(Long_Index))
                Case 3 'SHOW UNITS
                    VisualOutput.ShowUnits = CInt(LST_TextOptions.GetItemChecked(Long_Index))
                Case 5 'SHOW GRID
                    VisualOutput.ShowGrid = CInt(LST_TextOptions.GetItemChecked(Long_Index))
                Case 6 'SHOW BACKGROUND PICTURE
                    VisualOutput.ShowBackgroundPicture = CInt(LST_TextOptions.GetItemChecked(Long_Index))
                Case 7 'SHOW AS CLOSED SYMBOLS
                    VisualOutput.UseClosedSymbols = CInt(LST_TextOptions.GetItemChecked(Long_Index))
                Case 8 'USE CLOSED STYLE
                    VisualOutput.UseClosedStyle = CInt(LST_TextOptions.GetItemChecked(Long_Index))
                Case 11 'SHOW WORKSPACE SYMBOLS
                    VisualOutput.ShowWkspcSymbols = CInt(LST_TextOptions.GetItemChecked(Long_Index))
                Case 9 'SHOW TIME
                    VisualOutput.ShowTime = CInt(LST_TextOptions.GetItemChecked(Long_Index))
                Case 10 'SHOW SIZED PIPES
                    VisualOutput.VRShowLinkedPipes = CInt(LST_TextOptions.GetItemChecked(Long_Index))
            End Select
        Next Long_Index

        'save new digits setting
        VisualOutput.Digits = CInteger(CMB_Digits.Text, False)

        'save auto refresh settings
        If CHK_AutoRefresh.CheckState = System.Windows.Forms.CheckState.Checked Then
            ' -1 and 0 match the test in LoadVisualControlOptions.
            VisualOutput.AutoRefresh = -1
        Else
            VisualOutput.AutoRefresh = 0
        End If

        'save font settings
        VisualOutput.Font = Me.FontArray(1)
        VisualOutput.TitleFont = Me.FontArray(2)
        VisualOutput.LegendFont = Me.FontArray(3)

        'set show parameters in pipe/junction objects
        If SavePipeJctShowSettings = True Then
            ' Grid rows start at 2, so the first two rows are not read as records. RowData of each
            ' later row holds the index into PipeObj.
            For Long_Index = 2 To GRD_DisplayPipes.Rows - 1
                Row_PipeRecord = CInt(GRD_DisplayPipes.RowData(Long_Index))
                strVRShow = ""
                ' Columns 2 to 5 build a four-character mask, one character per column: "X" when
                ' checked and "." when not. For example, checks in columns 2 and 4 give "X.X.",
                ' which GetShowValue turns into the stored ShowOnVR value.
                For Col_PipeVR = 2 To 5
                    If GRD_DisplayPipes.GetCellCheck(Long_Index, Col_PipeVR) = CheckEnum.Checked Then
                        strVRShow = strVRShow & "X"
                    Else
                        strVRShow = strVRShow & "."
                    End If
                Next Col_PipeVR
                PipeObj(Row_PipeRecord).ShowOnVR = GetShowValue(strVRShow)
            Next Long_Index

            ' Junction rows are handled the same way as pipe rows, with RowData indexing into
            ' JctObj.
            For Long_Index = 2 To GRD_DisplayJunctions.Rows - 1
                Row_JctRecord = CInt(GRD_DisplayJunctions.RowData(Long_Index))
                strVRShow = ""
                For Col_JctVR = 2 To 5
                    If GRD_DisplayJunctions.GetCellCheck(Long_Index, Col_JctVR) = CheckEnum.Checked Then
                        strVRShow = strVRShow & "X"
                    Else
                        strVRShow = strVRShow & "."
                    End If
                Next Col_JctVR
                JctObj(Row_JctRecord).ShowOnVR = GetShowValue(strVRShow)
            Next Long_Index
        End If

    End Sub

    Private Sub TAB_Output_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Output.SelectedPageChanged

        CommonControls.DisableTabs(TAB_Output)

    End Sub

    ''' <summary>
    ''' FontSelectDialogGeneral works on the FontArray slot directly. The label and CHK_DB change
    ''' only when the dialog was not canceled.
    ''' </summary>
    Private Sub BTN_Fonts_Data_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Fonts_Data.Click

        Dim Canceled As Boolean
        Call FontSelectDialogGeneral(FontArray(1), Canceled)

        If Canceled = False Then
            Me.LBL_Font_Data.Text = CommonControls.GetFontString(FontArray(1))
            Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

    End Sub

    Private Sub BTN_Fonts_Legend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Fonts_Legend.Click

        Dim Canceled As Boolean
        Call FontSelectDialogGeneral(FontArray(3), Canceled)

        If Canceled = False Then
            Me.LBL_Font_Legend.Text = CommonControls.GetFontString(FontArray(3))
            Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

    End Sub

    Private Sub BTN_Fonts_Title_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Fonts_Title.Click

        Dim Canceled As Boolean
        Call FontSelectDialogGeneral(FontArray(2), Canceled)

        If Canceled = False Then
            Me.LBL_Font_Title.Text = CommonControls.GetFontString(FontArray(2))
            Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

    End Sub

    ''' <summary>
    ''' Loads visual report preferences either from the database file (when CHK_DB is enabled and
    ''' checked) or from a file the user picks. It then reloads the controls and the current mode's
    ''' grids from them.
    ''' </summary>
    Private Sub BTN_RecallOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_RecallOptions.Click

        'VARIABLES
        Dim CheckBoxFlag As Boolean = False
        Dim strError As String
        Dim Col_Database As Integer
        Dim DBIndex As Integer
        Dim NumRecords As Integer
        Dim InputFileName As String          'holds the filename wanted for input
        Dim InputFileNum As Integer
        Dim DialogReturn As DialogResult
        Dim DialogDefaultExt As String
        Dim DialogFileName As String
        Dim DialogFilter As String
        Dim DialogTitle As String
        Dim sbError As StringBuilder
        Dim strBuildMessage As String

        With CHK_DB
            If .Enabled = True And .CheckState = System.Windows.Forms.CheckState.Checked Then
                CheckBoxFlag = True
            End If
        End With

        If CheckBoxFlag = False Then

            ' Use open file dialog to set filter and get user's selection
            DialogTitle = "Recall Options" ' dialog box title
            DialogFilter = "RENVEVIA Arrow Visual (*.avs)|*.avs|All (*.*)|*.*" ' filter
            DialogDefaultExt = ".avs" ' Default file extension
            DialogFileName = "*.avs"
            DialogReturn = COMMON.DisplayOpenFileDialog(DialogTitle, DialogFilter, DialogDefaultExt, DialogFileName, Me, Nothing)
            If DialogReturn = DialogResult.Cancel Then
                Exit Sub ' if box closed or canceled
            End If
            ' Err.Number is only nonzero here if an error was raised earlier under an On Error
            ' setting. In that case its text is shown and nothing is loaded.
            If Err.Number <> 0 Then
                sbError = New StringBuilder
                sbError.AppendLine("The following error occurred while opening file:").AppendLine()
                sbError.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))
                Call ShowMessage(sbError, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            InputFileName = FORMMDI.CMDialogOpen.FileName
        Else
            ' CHK_DB.Tag holds the index of the database record whose file is read.
            DBIndex = CInteger(CStr(Me.CHK_DB.Tag), False)
            InputFileName = DatabaseObj(DBIndex).CheckDBFileName()

        End If

        ' VisualOutput is saved here because the load below overwrites it. A copy is taken before
        ' the file is read, so it can be restored afterwards.
        Dim Local_VRSave As VisualPrefInfo = New VisualPrefInfo
        Call Local_VRSave.CopyMeFrom(VisualOutput)

        ' A missing file ends the recall without a message.
        If FileExists(InputFileName) = True Then
            ' set hourglass cursor - may take time to load file
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            InputFileNum = FreeFile()
            FileOpen(InputFileNum, InputFileName, OpenMode.Input, , OpenShare.Shared)
        Else
            Exit Sub
        End If

        ' This reads the heading of section 10 of the database layout, and NumRecords reports how
        ' many records it found. Zero means the file has no visual report preferences.
        LoadHeadingData(InputFileNum, COMPDATA.DatabaseObj(1).GetDBSectionHeader(10, False), NumRecords, False, False)

        If NumRecords = 0 Then
            strError = "The specified file does not contain Visual Report Preferences"
            Call ShowMessage(strError, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)

            FileClose(InputFileNum)  'close the file
        Else

            Col_Database = 0
            ' The loaded preferences go straight into VisualOutput, which LoadVisualControlOptions
            ' and the mode handlers then read.
            Call BuildVRControlData(-1, VisualOutput, "", strBuildMessage)

            FileClose(InputFileNum)  'close the file

            ' The box is cleared even when the data came from the database, so the reloaded
            ' controls are treated as ordinary edited settings.
            CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

            Call LoadVisualControlOptions()

            ' LoadFlag is set so the mode handler does not first transfer the current grids and
            ' color map back into VisualOutput, which would overwrite what was just loaded.
            ' InOutType 0, 1 and 2 select the input, output and transient output handlers.
            LoadFlag = True

            Select Case InOutType
                Case 0
                    Call OPT_InputOutput_Input_CheckedChanged(OPT_InputOutput_Input, New System.EventArgs)
                Case 1
                    Call OPT_InputOutput_Output_CheckedChanged(OPT_InputOutput_Output, New System.EventArgs)
                Case 2
                    Call OPT_InputOutput_TransientOutput_CheckedChanged(OPT_InputOutput_TransientOutput, New System.EventArgs)
            End Select

            LoadFlag = False
            RefreshCheckBox = -1
            CheckedByUser = True

            ' For a file chosen by the user, VisualOutput is restored to its earlier values. The
            ' loaded preferences then live only in the form's controls until TransferVisOpt copies
            ' them.
            If CheckBoxFlag = False Then
                Call VisualOutput.CopyMeFrom(Local_VRSave)
            End If

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Asks for confirmation, then empties the color map arrays, clears the selection and rebuilds
    ''' the grid.
    ''' </summary>
    Private Sub BTN_RemoveColor_ClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_RemoveColor_ClearAll.Click


        Dim ReturnValue As DialogResult
        Dim MessageString As String

        ' CHK_DB is cleared before the question, so it stays cleared even when the user answers
        ' No.
        Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        'display message about clearing
        MessageString = "Are you sure that you want to clear the entire Color Map?"
        ReturnValue = ShowMessage(MessageString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation _
                                  , Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button2, Nothing)

        If ReturnValue = DialogResult.No Then Exit Sub

        NumMaps = 0
        ActiveMap = -1
        ' The arrays are reset to a single slot at index 0, with NumMaps at 0 and no active entry.
        ReDim ColorMapColor(0), ColorMapOperator(0), ColorMapValue(0)
        Call SetupColorMapGrid()

        EnableOrDisableButtons()

    End Sub

    ''' <summary>
    ''' Removes the selected color map entry (ActiveMap) by shifting every later entry down one
    ''' slot. The arrays are then shrunk, and either the matching grid row is removed or the grid is
    ''' rebuilt.
    ''' </summary>
    Private Sub BTN_RemoveColor_RemoveSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_RemoveColor_RemoveSetting.Click


        Dim strMessage As String
        Dim I As Integer

        Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        'IF NO ROW SELECTED THEN... EXIT
        If ActiveMap < 0 Then
            strMessage = "No map color/value selected yet. Please click on a color or value to select it."
            Call ShowMessage(strMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        'SHUFFLE COLOR MAP DATA
        For I = ActiveMap + 1 To NumMaps
            ' For example, with NumMaps 3 and ActiveMap 1, entries 2 and 3 move to slots 1 and 2,
            ' and the arrays then shrink to upper bound 2.
            ColorMapValue(I - 1) = ColorMapValue(I)
            ColorMapOperator(I - 1) = ColorMapOperator(I)
            ColorMapColor(I - 1) = ColorMapColor(I)
        Next I

        'RESIZE ARRAY
        NumMaps = NumMaps - 1
        ' While entries remain, GRD_ColorMap row ActiveMap is removed, so grid row numbers must
        ' match map indexes. When the last entry is removed, the grid is rebuilt instead.
        If NumMaps > 0 Then
            ReDim Preserve ColorMapValue(NumMaps)
            ReDim Preserve ColorMapOperator(NumMaps)
            ReDim Preserve ColorMapColor(NumMaps)
            'remove the color map data from the grid
            GRD_ColorMap.RemoveItem(ActiveMap)
        Else
            Call SetupColorMapGrid()
        End If

        ActiveMap = -1
        ' The selection is cleared in both the data and the grid, so a second click cannot remove
        ' a shifted entry.
        GRD_ColorMap.Select(0, 0)

        Call EnableOrDisableButtons()

    End Sub

    ''' <summary>
    ''' Checks column 0 of every row, group header rows included, so the headers end up checked too.
    ''' </summary>
    Private Sub BTN_SelectPipeParameters_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipeParameters_All.Click

        Dim RowRecord As Integer

        Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        For RowRecord = 0 To Me.GRD_PipeResults.Rows - 1
            Me.GRD_PipeResults.SetCellCheck(RowRecord, 0, CheckEnum.TSChecked)
        Next RowRecord

    End Sub

    ''' <summary>
    ''' Flips the check of each parameter row, skipping group headers (RowData "0"). Each header's
    ''' check box is then set again from its group.
    ''' </summary>
    Private Sub BTN_SelectPipeParameters_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipeParameters_Invert.Click

        Dim I As Integer
        Dim J As Integer

        Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        For I = 0 To Me.GRD_PipeResults.Rows - 1

            'ARE WE LOOKING AT THE HEADER?
            If Me.GRD_PipeResults.RowData(I) = "0" Then
                Continue For
            End If
            If Me.GRD_PipeResults.GetCellCheck(I, 0) = CheckEnum.TSChecked Then
                Me.GRD_PipeResults.SetCellCheck(I, 0, CheckEnum.TSUnchecked)
            Else
                Me.GRD_PipeResults.SetCellCheck(I, 0, CheckEnum.TSChecked)
            End If

        Next I

        ' The header pass runs only after every row has been flipped, because a header's state
        ' depends on all rows in its group.
        For J = 0 To Me.GRD_PipeResults.Rows - 1

            If Me.GRD_PipeResults.RowData(J) = "0" Then
                SetGroupHeaderCheckBox(Me.GRD_PipeResults, J)
            End If

        Next J

    End Sub

    ''' <summary>
    ''' Clears column 0 on every row, headers included.
    ''' </summary>
    Private Sub BTN_SelectPipeParameters_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipeParameters_None.Click

        Dim RowRecord As Integer

        Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        For RowRecord = 0 To Me.GRD_PipeResults.Rows - 1
            GRD_PipeResults.SetCellCheck(RowRecord, 0, CheckEnum.TSUnchecked)
        Next RowRecord

    End Sub

    ''' <summary>
    ''' Works like the pipe version, but on GRD_JctResults.
    ''' </summary>
    Private Sub BTN_SelectJctParameters_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJctParameters_All.Click

        Dim RowRecord As Integer

        Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        For RowRecord = 0 To Me.GRD_JctResults.Rows - 1
            Me.GRD_JctResults.SetCellCheck(RowRecord, 0, CheckEnum.TSChecked)
        Next RowRecord

    End Sub

    ''' <summary>
    ''' Works like the pipe invert, but on GRD_JctResults. Group header rows are skipped and then
    ''' recomputed in a second pass.
    ''' </summary>
    Private Sub BTN_SelectJctParameters_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJctParameters_Invert.Click

        Dim I As Integer
        Dim J As Integer

        Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        For I = 0 To Me.GRD_JctResults.Rows - 1

            'ARE WE LOOKING AT THE HEADER?
            If Me.GRD_JctResults.RowData(I) = "0" Then
                Continue For
            End If
            If Me.GRD_JctResults.GetCellCheck(I, 0) = CheckEnum.TSChecked Then
                Me.GRD_JctResults.SetCellCheck(I, 0, CheckEnum.TSUnchecked)
            Else
                Me.GRD_JctResults.SetCellCheck(I, 0, CheckEnum.TSChecked)
            End If

        Next I

        For J = 0 To Me.GRD_JctResults.Rows - 1

            If Me.GRD_JctResults.RowData(J) = "0" Then
                SetGroupHeaderCheckBox(Me.GRD_JctResults, J)
            End If

        Next J

    End Sub

    Private Sub BTN_SelectJctParameters_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJctParameters_None.Click

        Dim RowRecord As Integer

        Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        For RowRecord = 0 To Me.GRD_JctResults.Rows - 1
            Me.GRD_JctResults.SetCellCheck(RowRecord, 0, CheckEnum.TSUnchecked)
        Next RowRecord
    End Sub

    ''' <summary>
    ''' Each color map option change clears CHK_DB, the same as the other edits.
    ''' </summary>
    Private Sub CHK_MapOptions_ColorPipeLabels_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_MapOptions_ColorPipeLabels.CheckStateChanged
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub

    Private Sub CHK_MapOptions_ColorPipes_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_MapOptions_ColorPipes.CheckStateChanged
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub

    Private Sub CHK_MapOptions_DisplayInLegend_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_MapOptions_DisplayInLegend.CheckStateChanged
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub

    Private Sub CHK_MapOptions_PrintBW_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_MapOptions_PrintBW.CheckStateChanged
        Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the radio losing its check and for the one gaining it. Only the
    ''' newly checked one reloads the grids, so each switch reloads once. Nothing is reloaded while
    ''' LoadFlag is set.
    ''' </summary>
    Private Sub OPT_FilterParams_AllAvailable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_FilterParams_AllAvailable.CheckedChanged
        If LoadFlag = True Then Exit Sub

        If Me.OPT_FilterParams_AllAvailable.Checked = True Then
            Call Load_ParamGrids()
        End If
    End Sub

    Private Sub OPT_FilterParams_OutputControl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_FilterParams_OutputControl.CheckedChanged
        If LoadFlag = True Then Exit Sub

        If Me.OPT_FilterParams_OutputControl.Checked = True Then
            Call Load_ParamGrids()
        End If
    End Sub

    ''' <summary>
    ''' Switches the form to input mode. The previous mode's parameter choices and color map are
    ''' saved first, unless LoadFlag is set, and then the grids, color map and captions are reloaded
    ''' for input.
    ''' </summary>
    Private Sub OPT_InputOutput_Input_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InputOutput_Input.CheckedChanged

        ' In EXE_Mode, errors raised in this handler are skipped and it carries on.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' The handler also fires when this radio loses its check; only the newly checked case does
        ' any work.
        If Me.OPT_InputOutput_Input.Checked = False Then Exit Sub

        'transfer all info from "old" type to VS first ***********************************
        If LoadFlag = False Then
            ' At this point InOutType still holds the mode being left, so these calls run before
            ' InOutType is set to 0.
            Call TransferSelectedParametersToVisualPreferencesObject()
            Call TransferColorMap()
        End If

        InOutType = 0

        ' LoadFlag is saved and set, so setting the filter radios below does not trigger their own
        ' grid reloads. Load_ParamGrids is called once explicitly instead. Restoring the saved
        ' value keeps LoadFlag True when this runs from the recall.
        Dim SaveLoadFlag As Boolean = LoadFlag

        LoadFlag = True

        'disable output tab controls
        Me.OPT_FilterParams_OutputControl.Enabled = False

        'set Parameters on parameter tab
        Select Case VisualOutput.VRParamFilter(InOutType)
            ' VRParamFilter 0 selects the output-control filter and 1 selects all available; any
            ' other value leaves the radios as they are.
            Case 0
                Me.OPT_FilterParams_OutputControl.Checked = True
            Case 1
                Me.OPT_FilterParams_AllAvailable.Checked = True
        End Select

        Call Load_ParamGrids()

        'restore the loadflag to the original value
        LoadFlag = SaveLoadFlag

        ' Both the color and map selections are reset after the color map reloads, so no stale
        ' index refers to the new lists.
        Call LoadColorMap()
        ActiveColor = -1
        ActiveMap = -1
        ' The greater-than operation handler is run as if clicked, to set the operation controls
        ' to their starting state.
        Call OPT_Operation_GreaterThan_CheckedChanged(OPT_Operation_GreaterThan, New System.EventArgs)

        Me.Text = "Visual Report Control - Input Mode"
        Me.LBL_InOutDescription_DisplayParameters.Text = "The features on this tab are specified for the input mode only."
        Me.LBL_InOutDescription_ColorMap.Text = LBL_InOutDescription_DisplayParameters.Text
        ' Input mode enables the color map tab, hides the animation frame and shows both result
        ' frames and the description list.
        Me.TAB_ColorMap.PageEnabled = True
        Me.FRM_Animate.Visible = False
        Me.FRM_JctResults.Visible = True
        Me.FRM_PipeResults.Visible = True
        Me.LVW_OutParamDescription.Visible = True

    End Sub

#End Region

End Class
