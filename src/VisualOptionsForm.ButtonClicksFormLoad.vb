Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Text

Imports C1.Win.C1FlexGrid.Classic


Partial Friend Class VisualOptionsForm
    Inherits System.Windows.Forms.Form

    '============================================================================
    '============================================================================
    '=========================== FRM_Visual_Options =============================
    '============================================================================
    '============================================================================
    '============================================================================

    '----------------------------------------------------------------------------
    '   Returns the array number where the condition was stored.
    '----------------------------------------------------------------------------
    Private Function AddConditionToArrays(ByVal NewValue As Single, ByVal NewOper As Integer, _
              Optional ByVal StoreCondition As Boolean = True) As Integer

        Dim IA As Integer
        Dim StoreIndex As Integer

        ' The arrays are used from index 1 and slot 0 is never filled. This count grows even when
        ' StoreCondition is False, so the caller must then fill the opened slot itself.
        NumMaps += 1

        '   Redimension the arrays (without losing values)
        ReDim Preserve ColorMapValue(NumMaps)
        ReDim Preserve ColorMapOperator(NumMaps)
        ReDim Preserve ColorMapColor(NumMaps)

        '   Find where it goes in the arrays (put higher values at top of list)
        StoreIndex = 1
        ' Keeps the list sorted with the highest value in slot 1. Walking up from the old last
        ' entry, each entry with a lower value moves down one slot. For an equal value, an entry
        ' with a lower operator code also moves down. Example: 50, 20, 10 in slots 1 to 3 plus 30
        ' gives 50, 30, 20, 10, and 30 goes in slot 2.
        For IA = NumMaps - 1 To 1 Step -1

            If NewValue > ColorMapValue(IA) Then
                ColorMapValue(IA + 1) = ColorMapValue(IA)
                ColorMapOperator(IA + 1) = ColorMapOperator(IA)
                ColorMapColor(IA + 1) = ColorMapColor(IA)
            Else
                If NewValue = ColorMapValue(IA) Then
                    If NewOper > ColorMapOperator(IA) Then
                        ColorMapValue(IA + 1) = ColorMapValue(IA)
                        ColorMapOperator(IA + 1) = ColorMapOperator(IA)
                        ColorMapColor(IA + 1) = ColorMapColor(IA)
                    Else
                        ' Equal value and equal or higher operator code, so the new condition goes
                        ' just below this entry.
                        StoreIndex = IA + 1
                        Exit For
                    End If
                Else
                    StoreIndex = IA + 1
                    Exit For
                End If
            End If

        Next IA

        '   Put condition in the correct location of the arrays
        If StoreCondition Then
            ' When StoreCondition is False the slot keeps a copy of the entry that was moved down
            ' out of it. If nothing moved, it keeps the value it had after ReDim.
            ColorMapValue(StoreIndex) = NewValue
            ColorMapOperator(StoreIndex) = NewOper
            ColorMapColor(StoreIndex) = ActiveColor
        End If

        ' The grid row to refresh, from 1 (top) to NumMaps.
        Return StoreIndex
    End Function

    '--------------------------------------------------------------------------------
    '   Store the color, value, and operator values.
    '--------------------------------------------------------------------------------
    '   Add Color button click code
    Private Sub BTN_AddColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddColor.Click

        Dim ValueText As String
        Dim NewValue As Single
        Dim StoreIndex As Integer
        Dim NewOper As Integer
        Dim tmpbool As Boolean
        Dim tmpbool2 As Boolean

        ' Every change to the colour map unchecks the database link.
        CHK_DB.CheckState = CheckState.Unchecked

        ' The codes 0 to 4 match the Oper array filled in Load and order conditions of equal value
        ' in AddConditionToArrays. NewOper stays 0 ("<") if no option is checked.
        If OPT_Operation_LessThan.Checked = True Then NewOper = 0
        If OPT_Operation_LessThanEqualTo.Checked = True Then NewOper = 1
        If OPT_Operation_Equal.Checked = True Then NewOper = 2
        If OPT_Operation_GreaterThanEqualTo.Checked = True Then NewOper = 3
        If OPT_Operation_GreaterThan.Checked = True Then NewOper = 4

        ValueText = TXT_Value.Text
        Dim logic As Boolean
        Dim logic2 As Boolean
        logic = False
        logic2 = False
        NewValue = CommonNumbers.CSingle(ValueText, logic, logic2)

        ' Must run before AddConditionToArrays, because that call grows NumMaps and the arrays
        ' before anything else.
        If ColorIsDuplicate() Or ValueIsDuplicate(NewValue, NewOper) Then Return

        '   Add the values to the appropriate arrays
        StoreIndex = AddConditionToArrays(NewValue, NewOper)

        '   Put new maps in the grid
        AddColorMapToGrid(StoreIndex, StoreIndex)

    End Sub

    '   Cancel button click code
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        ' Restores the copy Load took before any option was edited, which drops every change made
        ' in this dialog.
        VisualOutput.CopyMeFrom(SaveVisualOutput)

        FORMVisual.ContentExists = True

        Me.Close()

    End Sub

    Private Sub BTN_DefaultLocation_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DefaultLocation.Click

        Dim retval As DialogResult
        Dim PipeID As Integer
        Dim JunctionID As Integer
        Dim CurrentRow As Integer

        Dim sMsg As New System.Text.StringBuilder
        sMsg.Append("All current text locations will be reset to ").Append(AFTAppName).AppendLine(" default values.").AppendLine("Do you want to continue?")
        retval = ShowMessage(sMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

        If retval = DialogResult.Yes Then CHK_DB.CheckState = CheckState.Unchecked

        ' A Yes answer also unchecks CHK_DB, redraws through BTN_Show_Click and then closes this
        ' form.
        If retval = DialogResult.Yes Then
            '   Set pipe default text locations
            For CurrentRow = 2 To GRD_DisplayPipes.Rows - 1
                PipeID = CType(GRD_DisplayPipes.get_RowData(CurrentRow), Integer)
                ' Grid data rows start at 2. Only pipes and junctions listed in the grids are
                ' reset.
                PipeObj(PipeID).VRLabelX = -999999
                PipeObj(PipeID).VRLabelY = -999999
            Next CurrentRow

            '   Set junction default text locations
            For CurrentRow = 2 To GRD_DisplayJunctions.Rows - 1
                JunctionID = CType(GRD_DisplayJunctions.get_RowData(CurrentRow), Integer)
                JctObj(JunctionID).VRLabelX = -999999
                JctObj(JunctionID).VRLabelY = -999999
            Next CurrentRow

            '   Set title and legend default text locations
            VisualOutput.VRTitleX = -1
            VisualOutput.VRTitleY = -1

            VisualOutput.VRLegendX = -1
            VisualOutput.VRLegendY = -1

            '   Reflect changes in visualization
            BTN_Show_Click(Nothing, Nothing)
        End If

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(557)
    End Sub

    Private Sub BTN_SameAsParent_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SameAsParent.Click
        cmParams.Show(Sender, 0, CType(Sender, Button).Height)
    End Sub

    '   Saves options from the visual form.
    Private Sub BTN_SaveOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SaveOptions.Click

        Dim retval As DialogResult
        Dim PrefNdx As Integer
        Dim InfoLine As String
        Dim N As Integer
        Dim PrefInfo As VisualPrefInfo

        ' A failure inside the dialog is read from Err.Number below rather than caught.
        retval = DisplaySaveFileDialog("Save Options As", "Northwind Arrow Visual (*.avs)|*.avs", ".avs", "*.avs", Me, Nothing, True)

        '   Cancel selected?
        If retval = DialogResult.Cancel Then Exit Sub

        '   Display error message and exit sub
        If Err.Number <> 0 Then
            Dim sMsg As New System.Text.StringBuilder
            sMsg.AppendLine("The following error occurred while saving to file:").AppendLine()
            sMsg.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))
            ShowMessage(sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        '   Change mouse pointer to hourglass
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        '   Save the current information
        PrefInfo.CopyMeFrom(VisualOutput)

        ' VisualOutput was copied to PrefInfo above. These transfers write the form's current
        ' settings into VisualOutput so SaveVisualPref writes them. The copy back after FileClose
        ' means saving alone does not change the live diagram.
        Call TransferVisOpt(True)

        '   Transfer the selected parameters
        Call TransferSelectedParametersToVisualPreferencesObject()

        '   Transfer the color map
        Call TransferColorMap()

        '   Save the information to file
        PrefNdx = FreeFile()
        ' OpenMode.Output replaces any existing file. The file holds the application header line,
        ' then the database section header, then the preferences.
        FileOpen(PrefNdx, FORMMDI.CMDialogSave.FileName, OpenMode.Output)
        PrintLine(PrefNdx, AFTAppNameVer & " Visual Preferences")   'App Header
        PrintLine(PrefNdx, COMPDATA.DatabaseObj(1).GetDBSectionHeader(DBType.dbtVisual, False))      'DB Header
        Call SaveVisualPref(PrefNdx)                            'Save Visual Preferences

        '   Close the file
        FileClose(PrefNdx)

        '   Reset current information
        VisualOutput.CopyMeFrom(PrefInfo)

        '   Change mouse pointer to default
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub BTN_SelectSpecial_Click(ByVal Sender As Object, ByVal eventArgs As EventArgs) Handles btnSelectSpcPipes.Click, btnSelectSpcJcts.Click

        Dim IsPipeGrid As Boolean
        Dim sSelectSpecialForm As New SelectSpecialForm()
        Dim grdSelectSpecial As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Dim lsbSelectSpecial As CodeBase.AFTCheckedListBox
        Dim S1 As AFTListItem
        Dim D As Integer, I As Integer
        Dim Found As Boolean
        Dim Msg As String

        ' init the grid variable
        If CType(Sender, Button).Name.ToUpper.Contains("PIPE") = True Then
            ' ToUpper makes the match case-insensitive, so any sender whose name contains "pipe"
            ' selects the pipe grid.
            grdSelectSpecial = GRD_DisplayPipes
            lsbSelectSpecial = sSelectSpecialForm.LST_ShowPipes
            sSelectSpecialForm.AllowOnlyObjType = eObjectType.PipeType
            IsPipeGrid = True
        Else
            grdSelectSpecial = GRD_DisplayJunctions
            lsbSelectSpecial = sSelectSpecialForm.LST_ShowJcts
            sSelectSpecialForm.AllowOnlyObjType = eObjectType.JctType
            IsPipeGrid = False
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'load the current vis value checkbox into the select special form.
        For I = 2 To grdSelectSpecial.Rows - 1
            ' Carries the grid's current ticks into the list so the dialog opens with them.
            If grdSelectSpecial.GetCellCheck(I, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                lsbSelectSpecial.AFTListSetCheckedItem(grdSelectSpecial.get_RowData(I))
            End If
        Next I
        System.Windows.Forms.Cursor.Current = Cursors.Default


        'Lets load the form and let user select the special items and return highlighted vals.
        If sSelectSpecialForm.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' Set before the grid is cleared so the bulk check changes skip the normal per-row
            ' check handling.
            RefreshCheckBox = 0    'don't allow normal row change check state checking

            'Lets unselect/uncheck all items in the display grid.. user can select only special items
            For I = 2 To grdSelectSpecial.Rows - 1
                ' The grid ends up ticked for only the items checked in the dialog. CheckGrdChecks
                ' runs whether or not the dialog returned OK.
                grdSelectSpecial.SetCellCheck(I, 0, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
            Next I

            'Lets step through the selected items and find the grid item that is selected.
            For Each S1 In lsbSelectSpecial.CheckedItems

                'lets find the grids row of the select checked link object.
                For D = 1 To grdSelectSpecial.Rows - 1
                    'If found, lets set grid row check state to true.
                    If grdSelectSpecial.get_RowData(D) = S1.Value Then
                        grdSelectSpecial.SetCellCheck(D, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
                        Exit For
                    End If
                Next
            Next
        End If

        'Lets make sure that we disable the special item select if needed.
        CheckGrdChecks(grdSelectSpecial)
        sSelectSpecialForm.Dispose()

    End Sub

    '   Set Colors button click code
    Private Sub BTN_SetColors_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetColors.Click

        Dim retval As DialogResult
        Dim Dlg As New System.Windows.Forms.ColorDialog


        '   Add default colors
        Dlg.Color = SHP_ColorForMap.BackColor
        Dlg.FullOpen = True

        retval = Dlg.ShowDialog(Me)

        '   If Cancel
        If retval = Windows.Forms.DialogResult.Cancel Then Exit Sub

        '   Save the color
        SHP_ColorForMap.BackColor = Dlg.Color
        ' Kept as an OLE colour. AddConditionToArrays stores ActiveColor with each new condition,
        ' so it applies to conditions added from now on.
        ActiveColor = ColorTranslator.ToOle(Dlg.Color)

        Dlg = Nothing

    End Sub

    '-----------------------------------------------------------------------------------
    '   Visual Show Button Click Event
    '-----------------------------------------------------------------------------------
    Private Sub BTN_Show_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Show.Click
        ' Errors are suppressed only when EXE_Mode is set.
        If EXE_Mode Then On Error Resume Next


        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        '   Transfer Visual Options
        Call TransferVisOpt(True)

        '   Transfer the selected parameters
        Call TransferSelectedParametersToVisualPreferencesObject()

        '   Transfer the color map
        Call TransferColorMap()

        '   Set the current vr image
        VisualOutput.CurrentVRImage = InOutType

        ' Settings are transferred into VisualOutput before drawing so the report uses what the
        ' form shows. For non-steady analyses the time index and time label are updated first.
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
            '    Update
            Call DisplayVisualReport(True, -1)
        Else
            '   Update time index
            Call UpdateTimeIndex()

            '   Update the time tooltip
            Call UpdateTimeLabelTooltip(5)

            '   Update time formatting
            Call UpdateTimeFormatting()

            Call UpdateTimeLabelSize(5)

            '   Update
            Call DisplayVisualReport(True, 0)
        End If

        '   Turn the form's visibility to RUNTIME on
        FORMVisual.DiagramVR.Visible = True

        '   Update the application to show that a visual form exists
        PRIMARY.ChangeMenus(FORMMDI.PrimaryWindowActive)


        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' The dialog always closes after a redraw, including a redraw started by the text-location
        ' reset.
        Me.Close()


    End Sub

    '   Set Junction Grid
    Private Sub BTN_WorkSpcJct_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_WorkSpcJct.Click

        SetJctGrid(-1)  'don't force to jct 1, use what's set by user

    End Sub

    '   Set Pipe Grid
    Private Sub BTN_WorkSpcPipe_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_WorkSpcPipe.Click

        SetPipeGrid(-1)

    End Sub

    '   User changed absolute on/off check box--now update accordingly
    Private Sub CHK_Absolute_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_Absolute.CheckStateChanged

        CHK_DB.CheckState = CheckState.Unchecked

    End Sub


    '   User changed data base on/off check box--now update accordingly
    Private Sub CHK_DB_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DB.CheckStateChanged

        ' Any state change sets this, including the programmatic unchecks done by the other
        ' handlers whenever an option changes.
        ResetDBFlag = -1

    End Sub

    '--------------------------------------------------------------------------------
    '   Subroutine removes a value on the given tab in the listbox
    '--------------------------------------------------------------------------(ClearValueAtTab Begin)------------
    '--------------------------------------------------------------------------------
    Private Sub ClearValueAtTab(ByRef LocalTabStop As Integer, ByRef ShowList As AFTListBox)

        Dim N As Integer
        Dim C As Integer
        Dim Txt1 As String
        Dim SPtr As Integer         'spot of " " or space in string
        Dim DotIndex As Integer
        Dim Txt2 As String
        Dim Txt As String

        ShowList.SuspendLayout()
        For N = ShowList.AFTList.Count - 1 To 0 Step -1

            '   Test if it's selected
            If ShowList.GetSelected(N) = True Then

                Txt1 = ShowList.AFTList.Item(N).Name

                SPtr = 0

                ' Moves SPtr to the space that ends the text kept in front of the field being
                ' cleared.
                For C = 1 To LocalTabStop - 1

                    SPtr = Txt1.IndexOf(" ", If(C = 1, 0, SPtr + 1))

                Next C


                If LocalTabStop > 0 Then

                    Txt = Txt1.Substring(0, SPtr)
                Else

                    Txt = ""

                End If
                ' The field ends at the next space after SPtr. Example: "A B C" with LocalTabStop
                ' 2 becomes "A.C". If the name has no such space, IndexOf gives -1 and Substring
                ' throws.
                SPtr = Txt1.IndexOf(" ", SPtr + 1)
                Txt2 = Txt1.Substring(SPtr + 1)


                ShowList.AFTListChangeNameText(N, Txt & "." & Txt2)
                ' Keeps the item selected after its text is replaced.
                ShowList.SetSelected(N, True)

            End If

        Next N

        ShowList.ResumeLayout()

    End Sub
    '--------------------------------------------------------------------------(ClearValueAtTab End)--------------

    '   Change label value selection?
    Private Sub CMB_Parameter_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Parameter.SelectedIndexChanged

        If CMB_Parameter.SelectedIndex >= 0 Then

            Dim lzDescr As COutputParam

            Dim NdxV As Integer
            NdxV = CMB_Parameter.AFTListSelectedValue()
            '   Load the param outputs
            If InOutType <= VisFormType.vrOutput Then
                ' Steady modes use PipeOutputParams. Transient mode uses PipeTransOutputParams
                ' indexed by the absolute value of the list value.
                lzDescr = COMPDATA.PipeOutputParams(NdxV)
            ElseIf InOutType <= VisFormType.vrInputTransient Then
                NdxV = Math.Abs(NdxV)
                lzDescr = COMPDATA.PipeTransOutputParams(NdxV)
            End If


            '   Does it use units?
            If lzDescr.UsesUnits = True Then
                Dim SelectedUnit As String
                '   Load the units
                If NdxV = VisualOutput.VRColorMapParam(InOutType) Then
                    ' The saved unit is kept only for the parameter already used by the colour
                    ' map. Any other parameter starts at "None".
                    SelectedUnit = VisualOutput.VRColorMapUnits(InOutType)
                Else
                    SelectedUnit = "None"
                End If

                '   Unit is available
                CMB_Units.Enabled = True

                If InOutType <= VisFormType.vrOutput Then
                    LoadPipeComboBox(Me.CMB_Units, NdxV, SelectedUnit)     'load units for visual parameter
                Else
                    LoadPipeTransientOutputComboBox(Me.CMB_Units, NdxV, SelectedUnit)   'load units for visual parameter
                End If

                LBL_ColorMapUnits.Text = CMB_Units.Text.Trim   'make sure we have no extra trailing spaces
                LBL_ColorMapUnits.Visible = True

            Else
                '   Totaly unavailable
                CMB_Units.AFTList.Clear()
                CMB_Units.Enabled = False

                LBL_ColorMapUnits.Visible = False
            End If


            SetColorMapGridHeading()
            CHK_DB.CheckState = CheckState.Unchecked
            lzDescr = Nothing


            '****Update Min/Max Text
            If CMB_Parameter.AFTListSelectedNameText <> "" AndAlso LoadFlag = False Then
                ' Runs only when a parameter name is selected and the form is not loading.
                UpdateMinMaxText()
            End If


        End If


    End Sub

    '   Change label units selection?
    Private Sub CMB_Units_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Units.SelectedIndexChanged

        ' Ignored while Load fills the combo boxes.
        If LoadFlag = False Then

            CHK_DB.CheckState = CheckState.Unchecked

            SetColorMapGridHeading()

            LBL_ColorMapUnits.Text = CMB_Units.Text.Trim   'ensure no trailing spaces

            If CMB_Units.AFTListSelectedNameText <> "" Then
                UpdateMinMaxText()
            End If

        End If

    End Sub

    Private Sub UpdateMinMaxText()

        ' Any failure leaves both labels and ConvertedMax/ConvertedMin as they were before this
        ' call.
        Try

            '****Update Min/Max Text
            FindVRColorMapMaxMin(CType(InOutType, VRModeEnum), CMB_Parameter.AFTListSelectedValue, CMB_Units.AFTListSelectedNameText)

            ' Decimal's ToString never uses exponent notation, so the digit counting below always
            ' sees plain digits.
            Dim MaxText As String = CDec(Max).ToString
            Dim MinText As String = CDec(Min).ToString
            Dim IntDigits As Integer = 0
            Dim decimalDigits As Integer = 0
            If MaxText.Contains(DecimalSymbol) Then
                If Max < 1 Then
                    IntDigits = 0
                Else
                    IntDigits = MaxText.IndexOf(DecimalSymbol)
                End If
                decimalDigits = MaxText.Length - (MaxText.IndexOf(DecimalSymbol) + 1)
            Else
                IntDigits = MaxText.Length
            End If
            ' CMB_Digits holds the number of significant digits as text. With Option Strict Off it
            ' is converted for the compare and for Substring.
            If IntDigits > CMB_Digits.AFTListSelectedNameText Then
                MaxText = MaxText.Substring(0, IntDigits)
            ElseIf IntDigits + decimalDigits > CMB_Digits.AFTListSelectedNameText Then
                ' Values below 1 keep three extra characters for the leading "0" and the decimal
                ' symbol. Example: 0.123456 at 4 digits gives "0.12345". Other values keep two
                ' extra characters, so 123.456 at 4 digits gives "123.45".
                If Max < 1 Then
                    MaxText = MaxText.Substring(0, CMB_Digits.AFTListSelectedNameText + 3)
                Else
                    MaxText = MaxText.Substring(0, CMB_Digits.AFTListSelectedNameText + 2)
                End If
            End If
            Dim MaxTextPlaces As Integer = 0
            Dim TempMax As Single = MaxText
            TempMax = CommonNumbers.FormattedNumber(TempMax, TempMax, TempMax, CMB_Digits.AFTListSelectedNameText)
            ' Raises the last kept digit by one, so "123.45" becomes "123.46", until the formatted
            ' value is no lower than Max. The top of the colour map must never fall below the
            ' largest data value.
            Do Until TempMax >= Max
                If MaxText.Contains(DecimalSymbol) Then
                    MaxTextPlaces = MaxText.Length - (MaxText.IndexOf(DecimalSymbol) + 1)
                    MaxText = MaxText.Replace(DecimalSymbol, "")
                End If
                ' The decimal symbol is removed before the Long conversion and put back the same
                ' number of places from the end.
                MaxText = (CType(MaxText, Long) + 1).ToString
                If MaxTextPlaces > 0 Then MaxText = MaxText.Insert(MaxText.Length - MaxTextPlaces, DecimalSymbol)
                TempMax = MaxText
                TempMax = CommonNumbers.FormattedNumber(TempMax, TempMax, TempMax, CMB_Digits.AFTListSelectedNameText)
            Loop
            ConvertedMax = TempMax
            LabelColorMapMaxValue.Text = ConvertedMax
            If MinText.Contains(DecimalSymbol) Then
                If Min < 1 Then
                    IntDigits = 0
                Else
                    IntDigits = MinText.IndexOf(DecimalSymbol)
                End If
                decimalDigits = MinText.Length - (MinText.IndexOf(DecimalSymbol) + 1)
            Else
                IntDigits = MinText.Length
            End If
            If IntDigits > CMB_Digits.AFTListSelectedNameText Then
                MinText = MinText.Substring(0, IntDigits)
            ElseIf IntDigits + decimalDigits > CMB_Digits.AFTListSelectedNameText Then
                If Min < 1 Then
                    MinText = MinText.Substring(0, CMB_Digits.AFTListSelectedNameText + 3)
                Else
                    MinText = MinText.Substring(0, CMB_Digits.AFTListSelectedNameText + 2)
                End If
            End If
            Dim MinTextPlaces As Integer = 0
            Dim TempMin As Single = MinText
            TempMin = CommonNumbers.FormattedNumber(TempMin, TempMin, TempMin, CMB_Digits.AFTListSelectedNameText)
            ' Mirror of the Max loop. The last digit is lowered until the formatted value is no
            ' higher than Min.
            Do Until TempMin <= Min
                If MinText.Contains(DecimalSymbol) Then
                    MinTextPlaces = MinText.Length - (MinText.IndexOf(DecimalSymbol) + 1)
                    MinText = MinText.Replace(DecimalSymbol, "")
                End If
                MinText = (CType(MinText, Long) - 1).ToString
                If MinTextPlaces > 0 Then MinText = MinText.Insert(MinText.Length - MinTextPlaces, DecimalSymbol)
                TempMin = MinText
                TempMin = CommonNumbers.FormattedNumber(TempMin, TempMin, TempMin, CMB_Digits.AFTListSelectedNameText)
            Loop
            ConvertedMin = TempMin
            LabelColorMapMinValue.Text = ConvertedMin


        Catch ex As Exception
            'No catch at this point
        End Try


    End Sub

    Private Sub VisualOptionsForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ 65536

        ' Ctrl+K is left unhandled here. F1 opens help.
        If eventArgs.Modifiers() = Keys.Control And eventArgs.KeyCode = Keys.K Then

        Else
            If KeyCode = System.Windows.Forms.Keys.F1 Then
                Call BTN_Help_Click(BTN_Help, New System.EventArgs())
                KeyCode = 0
            End If
        End If

    End Sub
    Private Sub VisualOptionsForm_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Leave


    End Sub

    '   Load form/Connect controls to variables
    Private Sub VisualOptionsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim LastTabDir As Integer
        Dim LastTabIndex As Integer
        Dim LastTabLoc() As Integer
        ReDim Oper(4)

        GRD_ColorMap.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always

        CommonControls.SetFonts(Me)

        OPT_DisplayJcts_All.Checked = True
        OPT_DisplayPipes_All.Checked = True
        ' Hidden while controls are filled and shown again at the end of Load.
        Me.Visible = False

        '   Turn off errors in runtime

        If GlobalMod.EXE_Mode Then On Error Resume Next


        Me.Size = New Point(755, 680)

        _FRM_TabFolder_0.Controls.Add(FRM_Animate)

        '   Arrange the display for multiple screens
        Call ArrangeForm()

        '   Save an original copy of the current vr data
        SaveVisualOutput.CopyMeFrom(VisualOutput)

        FORMVisual.UpdateLabelLocations()
        ' While LoadFlag is True, the Units handler does nothing and the Parameter handler skips
        ' UpdateMinMaxText. Load calls UpdateMinMaxText once itself below.
        LoadFlag = True

        ' Index equals the operator code used by BTN_AddColor_Click.
        Oper(0) = "<"       'value must be less than stipulated width
        Oper(1) = "<="      'value must be less than or equal to the width
        Oper(2) = "="       'value must equal the width
        Oper(3) = ">="      'value must be greater than or equal to width
        Oper(4) = ">"       'value must be greater than the width
        LastTabIndex = 4
        ReDim LastTabLoc(LastTabIndex)
        LastTabLoc(0) = 9      'junction label text (on the junction tab)
        LastTabLoc(1) = 18     'node id.         (on the junction tab)
        LastTabLoc(2) = 27     'junction type    (on the junction tab)
        LastTabLoc(3) = 36     'head             (on the junction tab)
        LastTabLoc(4) = 56     'name of database   (on the context tab)

        Call Load_TextOptions()

        Call Load_Digit_Box()


        '   Check all parameters in list boxes. Color map parameter
        '   is unchecked later after this.
        Call CompareAllVRParamsToOutput()

        Call GRD_Display_Setup(GRD_DisplayJunctions)
        Call GRD_Display_Setup(GRD_DisplayPipes)
        Call LoadIntoGrid_Display(GRD_DisplayJunctions)
        Call LoadIntoGrid_Display(GRD_DisplayPipes)

        Call SetPipeGrid(0)
        Call SetJctGrid(0)


        If VisualOutput.Font Is Nothing Then
            VisualOutput.Font = COMPDATA.WorkspacePref.WkspFont
        End If

        '   Get visual control options and set them on the options form
        LoadVisualControlOptions()

        '   Set InOutType to avoid problem with "None" option
        If VisualOutput.CurrentVRImage > -1 Then
            ' A stored image of -1 means none was chosen. The mode then falls back to Output when
            ' output exists and to Input otherwise.
            InOutType = VisualOutput.CurrentVRImage
        Else
            If COMPDATA.OutputData.IsThereOutput = vbTrue Then
                InOutType = VisFormType.vrOutput
            Else
                InOutType = VisFormType.vrInput
            End If
        End If
        ' The Output option can be chosen only when output exists.
        OPT_InputOutput_Output.Enabled = COMPDATA.OutputData.IsThereOutput
        Select Case InOutType
            Case VisFormType.vrInput
                OPT_InputOutput_Input.Checked = True
            Case VisFormType.vrOutput
                OPT_InputOutput_Output.Checked = True
            Case VisFormType.vrInputTransient
                OPT_InputOutput_TransientOutput.Checked = True
        End Select
        ' Same as the Select above, except that transient mode picks Animate when AnimateOn is
        ' set.
        Select Case InOutType
            Case VisFormType.vrInput
                OPT_InputOutput_Input.Checked = True
            Case VisFormType.vrOutput
                OPT_InputOutput_Output.Checked = True
            Case VisFormType.vrInputTransient
                If VisualOutput.AnimateOn Then
                    OPT_InputOutput_Animate.Checked = True
                Else
                    OPT_InputOutput_TransientOutput.Checked = True
                End If
        End Select

        TAB_Output.SelectedIndex = 0

        '   Activate fix for multiple selections
        RefreshCheckBox = True
        CheckedByUser = True

        '   Enable/Disable same as parent button
        If GlobalMod.ComplexityLevel >= 100 Then
            BTN_SameAsParent.Visible = False
        Else
            If COMPDATA.ScenarioMgr.CurrentNumber = 1 Then 'Always make False for first/parent case
                BTN_SameAsParent.Enabled = False
            End If
        End If

        Dim retval As Integer
        Dim DbNdx As Integer

        Call GetDBDefault(DBType.dbtVisual, retval, DbNdx)
        With CHK_DB
            Select Case retval
                Case eChkBox2.GRAY
                    .CheckState = CheckState.Unchecked
                    .Enabled = False
                Case eChkBox2.CHECK, eChkBox2.UNCHECK
                    .Enabled = True
                    .Text = "&Database: " & COMPDATA.DatabaseObj(DbNdx).Description
                    .Tag = ToSTR(DbNdx)
                    If retval = eChkBox2.CHECK Then
                        .CheckState = CheckState.Checked
                    Else
                        .CheckState = CheckState.Unchecked
                    End If
            End Select
        End With

        ' Cleared after Load has set CHK_DB itself, so only changes made after loading stay
        ' flagged.
        ResetDBFlag = 0

        LoadFlag = False

        RadioBtnAutoColorMap.Checked = True
        RadioBtnUserColorMap.Checked = False
        GrpBoxAutoColorMap.Enabled = True

        'Number of conditions combo box
        ComboBoxNumberofConditions.BindStart()
        ' Offers 2 to 10 conditions, with 5 selected.
        For I As Integer = 2 To 10
            ComboBoxNumberofConditions.AFTListAdd(I, I)
        Next
        ComboBoxNumberofConditions.BindEnd()
        ComboBoxNumberofConditions.AFTListSetSelectedItem("5", True)

        '****Update Min/Max Text
        If CMB_Units.AFTListSelectedNameText <> "" Then
            ' The first Min/Max update, held back until LoadFlag was cleared.
            UpdateMinMaxText()
        End If

        EnableOrDisableButtons()

        If GlobalMod.ComplexityLevel >= 100 Then
            BTN_RecallOptions.Visible = False
            BTN_SaveOptions.Visible = False
            CHK_DB.Visible = False
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default

        'Make the form visible again
        Me.Visible = True


        PNL_Filter.Left = OPT_InputOutput_Output.Right + 15
        FRM_InputOutputMode.Width = PNL_Filter.Right + 5

    End Sub


End Class
