' Drives part of the relief valve dialog: the CdA area source, the Cv/Xt table, the open/close
' profile option states and grid scrolling. Picking the API 526 source fills the designation list
' and the "inches2" unit, and then fills the effective area from the selected designation.
' UpdateCdAValue multiplies that area by Cd for the CdA label and reruns whenever the area, the Cd
' or the unit changes. Cv/Xt edits are checked one column at a time through TXT_CheckCvXt, and
' TransferCvXtData copies the numeric rows into FormJctObj.JReliefValve before the graph reads
' them back. A profile choice sets which open/close options are enabled, and SetRemoteSensing then
' decides whether remote sensing is allowed.
Option Explicit On 
Imports DevExpress.XtraCharts
Imports DevExpress.Utils.Frames
Partial Friend Class ReliefValveForm
    Inherits System.Windows.Forms.Form

#Region "Private Data "

    Public WithEvents BTN_ClearRateLimitTable As System.Windows.Forms.Button
    ''' <summary>
    ''' Shows area times Cd with the unit text, or "Undefined" when either input is blank.
    ''' </summary>
    Public WithEvents LBL_CdAValue As System.Windows.Forms.Label
    ''' <summary>
    ''' List values are the designation indices 0 to 13 that Get_API526_EffOrfDiameter takes.
    ''' </summary>
    Public WithEvents CMB_API526Designation As CodeBase.AFTComboBox
    Public WithEvents LBL_API526Designation As System.Windows.Forms.Label

#End Region

#Region "Handles"

    Private Sub CMB_API526Designation_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CMB_API526Designation.SelectedIndexChanged
        ' A negative selected value means no designation, so the area is blanked and
        ' UpdateCdAValue below shows "Undefined".
        If CMB_API526Designation.AFTListSelectedValue < 0 Then
            TXT_OrificeEffArea.Text = ""
        Else
            TXT_OrificeEffArea.Text = FormatNumber(CStr(Get_API526_EffOrfDiameter(CMB_API526Designation.AFTListSelectedValue)), 3)
        End If
        UpdateCdAValue()
    End Sub

    Private Sub UpdateCdAValue()
        ' Both texts must be numeric, because CSingle raises an exception on other text. Example:
        ' area "1.287" and Cd "0.975" give 1.254825, shown as "1.2548 inches2" when that unit is
        ' selected.
        If Not String.IsNullOrEmpty(TXT_OrificeEffArea.Text) And Not String.IsNullOrEmpty(TXT_OrificeCd.Text) Then
            Dim area As Single = CSingle(TXT_OrificeEffArea.Text)
            Dim cd As Single = CSingle(TXT_OrificeCd.Text)

            LBL_CdAValue.Text = FormatNumber(CStr(area * cd), 4) + " " + CMB_OrificeEffArea_Units.Text
        Else
            LBL_CdAValue.Text = "Undefined"
        End If
    End Sub

    ''' <summary>
    ''' Switching to standard areas fills the designation list with all 14 entries, locks the unit
    ''' to "inches2", loads the first designation's area and recomputes CdA.
    ''' </summary>
    Private Sub OPT_AreaSource_API526_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_AreaSource_API526.CheckedChanged
        LBL_API526Designation.Enabled = True
        CMB_API526Designation.Enabled = True

        ' Entries are added between BindStart and BindEnd, and index 0 then selects the first
        ' designation (value 0).
        With CMB_API526Designation
            .BindStart()
            Dim i As Integer

            For i = 0 To 13
                .AFTListAdd(Get_API526_DesignationText(i), i)
            Next i
            .BindEnd()
            .SelectedIndex = 0
        End With

        ' The unit list is cut to one entry, so the unit text that UpdateCdAValue appends is
        ' "inches2" while standard areas are in use.
        With CMB_OrificeEffArea_Units
            .BindStart()
            .AFTListAdd("inches2", 0)
            .BindEnd()
            .AFTListSetSelectedItem(.AFTListGetValue("inches2"), True)
        End With

        TXT_OrificeEffArea.Text = ""

        ' Filled directly as well as through the selection handler, so the area is set even when
        ' SelectedIndex was already 0 and no change event fires.
        TXT_OrificeEffArea.Text = FormatNumber(CStr(Get_API526_EffOrfDiameter(CMB_API526Designation.AFTListSelectedValue)), 3)
        UpdateCdAValue()

        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' While the standard source is selected, every typed character is swallowed: KeyChar becomes
    ''' character 0 and Handled stops it reaching the box, after the user has been told why.
    ''' </summary>
    Private Sub TXT_OrificeEffArea_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TXT_OrificeEffArea.KeyPress
        Dim keyascii As Integer = Convert.ToInt32(e.KeyChar)

        If OPT_AreaSource_API526.Checked Then
            ShowMessage("Standard orifice effective areas cannot be modified. To enter a custom orifice effective area, select the User Specified option in CdA Data Source.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            keyascii = 0
            e.KeyChar = Convert.ToChar(keyascii)
            If keyascii = 0 Then e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Recomputing on Leave rather than on each keystroke means the label reflects a typed area
    ''' only once focus moves away.
    ''' </summary>
    Private Sub TXT_OrificeEffArea_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_OrificeEffArea.Leave
        UpdateCdAValue()
    End Sub

    Private Sub TXT_OrificeCd_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_OrificeCd.Leave
        UpdateCdAValue()
    End Sub

    ''' <summary>
    ''' A unit change alters the CdA suffix and the transient grid headers, so both are refreshed.
    ''' </summary>
    Private Sub CMB_OrificeEffArea_Units_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_OrificeEffArea_Units.SelectedIndexChanged
        UpdateCdAValue()
        LoadTransientGridHeaders()
    End Sub

    ''' <summary>
    ''' Rebuilds the valve's Cv/Xt data from scratch: everything is cleared first, then one row is
    ''' added for each grid row whose column 1 holds a number. It must run before GetCvXtRawData is
    ''' read.
    ''' </summary>
    Private Sub TransferCvXtData()
        Dim EndCol As Integer = 2
        ' Indices 0 to 2 exist but only index 2 (Xt) is used. It is rewritten for every accepted
        ' row, so no value carries over from an earlier row.
        Dim CVXTData(EndCol) As Single
        Dim StartRow, StartCol As Integer
        Dim GRD As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

        GRD = GRD_Cv_Xt

        FormJctObj.JReliefValve.ClearAllCvXtData(False)

        ' Row 0 is skipped; scanning starts at row 1.
        For StartRow = 1 To GRD.Rows - 1
            If IsNumeric(GRD.TextMatrix(StartRow, 1)) Then    'Column 1 is the one that determines if a data entry exists
                For StartCol = 2 To EndCol
                    If IsNumeric(GRD.TextMatrix(StartRow, StartCol)) Then
                        CVXTData(StartCol) = CSingle(GRD.TextMatrix(StartRow, StartCol))
                    Else
                        ' A non-numeric Xt is replaced by the value from GetSpecialOutputFlags(3,
                        ' False). Example: a row "12.5" with blank Xt is still added with Cv 12.5.
                        CVXTData(StartCol) = CSingle(ToSTR(GetSpecialOutputFlags(3, False)))
                    End If
                Next StartCol
                ' Column 1 goes in as the first value and Xt as the second, with both trailing
                ' arguments fixed at 0. Example: "12.5","0.7" gives AddCvXtDataRow(12.5, 0.7, 0,
                ' 0).
                FormJctObj.JReliefValve.AddCvXtDataRow(CSingle(GRD.TextMatrix(StartRow, 1)), CVXTData(2), 0, 0)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the largest numeric column-1 value from row 1 down, or -1 when no row has a number.
    ''' Example: 3, blank, 10, 7.5 returns 10. Single.MinValue marks "nothing read yet".
    ''' </summary>
    Private Function GetMaxCvFromTable() As Single
        Dim MaxCv As Single = Single.MinValue
        Dim ReadCv As Single = 0.0
        Dim J As Integer
        Dim GRD As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

        GRD = GRD_Cv_Xt

        For J = 1 To GRD.Rows - 1
            If IsNumeric(GRD.TextMatrix(J, 1)) Then
                ReadCv = CSingle(GRD.TextMatrix(J, 1))
                If ReadCv > MaxCv Then MaxCv = ReadCv
            End If
        Next

        If MaxCv = Single.MinValue Then
            'No data in table
            Return (-1)
        Else
            Return MaxCv
        End If
    End Function

    ''' <summary>
    ''' Same scan as GetMaxCvFromTable but over column 2 (Xt). It also returns -1 for an empty
    ''' table.
    ''' </summary>
    Private Function GetMaxXtFromTable() As Single
        Dim MaxXt As Single = Single.MinValue
        Dim ReadXt As Single = 0.0
        Dim J As Integer
        Dim GRD As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

        GRD = GRD_Cv_Xt

        For J = 1 To GRD.Rows - 1
            If IsNumeric(GRD.TextMatrix(J, 2)) Then
                ReadXt = CSingle(GRD.TextMatrix(J, 2))
                If ReadXt > MaxXt Then MaxXt = ReadXt
            End If
        Next

        If MaxXt = Single.MinValue Then
            'No data in table
            Return (-1)
        Else
            Return MaxXt
        End If
    End Function

    ''' <summary>
    ''' The button shows the same edit menu as a right-click, with the mAddTime and mCvVsTime items
    ''' hidden and the menu placed just below the button.
    ''' </summary>
    Private Sub BTN_EditPctOpenGrid_Click(sender As Object, e As EventArgs) Handles BTN_EditPctOpenGrid.Click
        mAddTime.Visible = False
        mCvVsTime.Visible = False
        mEditGrid.Show(sender, 0, CType(sender, Button).Height)
    End Sub

    Private Sub GRD_Cv_Xt_BeforeEdit(ByVal Sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Cv_Xt.BeforeEdit
        ' Column 0 can't be edited; the edit is cancelled and the focus trackers are reset to 0.
        If e.Col < 1 Then
            ColOnFocus = 0
            RowOnFocus = 0
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub GRD_Cv_Xt_AfterEdit(ByVal Sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Cv_Xt.AfterEdit
        ' Resets the shared row/column focus trackers after each completed edit.
        RowOnFocus = 0
        ColOnFocus = 0
    End Sub

    Private Sub GRD_Cv_Xt_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Cv_Xt.ValidateEdit
        Dim Cancel As Boolean
        Dim GRD As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

        GRD = GRD_Cv_Xt

        ' Empty text passes straight through to acceptance, so a cell can be cleared.
        ' TransferCvXtData and the max scans then ignore it.
        If Not String.IsNullOrEmpty(GRD.EditText) Then
            Dim TempDouble As Double

            ' Double.TryParse uses the current culture's number format.
            If Not Double.TryParse(GRD.EditText, TempDouble) Then
                ShowMessage("Only real numbers are allowed. Please enter a new value.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                e.Cancel = True
                Exit Sub
            Else
                Cancel = False
            End If

            ' The text is copied into TXT_CheckCvXt because CheckParameterMagnitude works on a
            ' text box rather than a raw string.
            TXT_CheckCvXt.Text = GRD.EditText
            'Special case to prevent error during validation of Cv and Xt
            Select Case e.Col
                Case 1
                    'Cv
                    CheckParameterMagnitude(TXT_CheckCvXt, "Cv", 0.0, magnitudeValueTypeEnum.Zero_And_Above, Nothing, magnitudeValueTypeEnum.Unrestricted, Cancel, False)
                Case 2
                    'Xt
                    CheckParameterMagnitude(TXT_CheckCvXt, "Xt", 0.0, magnitudeValueTypeEnum.Above_Zero, 1.0, magnitudeValueTypeEnum.Zero_And_Above, Cancel, False)
                Case 3
                    'Open Percentage
                    CheckParameterMagnitude(TXT_CheckCvXt, "Open Percentage", 0.0, magnitudeValueTypeEnum.Zero_And_Above, 100.0, magnitudeValueTypeEnum.Zero_And_Above, Cancel, False)
                Case 4
                    'Flow Area
                    CheckParameterMagnitude(TXT_CheckCvXt, "Flow Area", 0.0, magnitudeValueTypeEnum.Zero_And_Above, Nothing, magnitudeValueTypeEnum.Unrestricted, Cancel, False)
            End Select

            ' Cancel is read back after the magnitude check; when it is True the grid keeps the
            ' editor open on the rejected value.
            If Cancel Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        e.Cancel = False
        Exit Sub
    End Sub

    Private Sub GRD_Cv_Xt_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_Cv_Xt.BeforeMouseDown
        ' A right-click opens the edit menu at the pointer, and the grid's own mouse handling is
        ' cancelled.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(sender, e.X, e.Y)
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_Cv_Xt_SetupEditor(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Cv_Xt.SetupEditor
        ' Attaching the menu to the active editor lets a right-click inside an open cell show the
        ' same grid menu.
        GRD_Cv_Xt.Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub GRD_Cv_Xt_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_Cv_Xt.KeyDownEdit
        ' Only Ctrl alone matches, so Ctrl+Shift+V is ignored. Focus moves to the button first,
        ' taking it off the cell editor, and then SpecWindowPasteMultipliers pastes into the grid.
        If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then
            BTN_EditPctOpenGrid.Focus()
            SpecWindowPasteMultipliers(GRD_Cv_Xt)
        End If
    End Sub

    Private Sub FrmClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Any exception from DisposeControls is swallowed so that closing the form goes ahead.
            Call DisposeControls(Me)

        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    Private Sub BTN_ShowCVOpenPctGraph_Click(sender As Object, e As EventArgs) Handles BTN_ShowCVOpenPctGraph.Click
        ' Transfers first so the graph shows the grid as it is now, not as last saved.
        TransferCvXtData()
        Dim rawDataSet As CRawDataSet = FormJctObj.JReliefValve.GetCvXtRawData()
        ' The axis and title say "Kv" when the Kv loss option is checked and "Cv" otherwise; the x
        ' axis is always Xt.
        Dim varTitle As String = If(OPT_Loss_KvConstant.Checked, "Kv", "Cv")
        DisplayQuickGraphData(Me, rawDataSet, varTitle, "Xt", varTitle & " vs. Xt", 0, "", "", "", 1, -1, 100000, -1, -1)
    End Sub

    Private Sub SetLossVsPressureImage()
        Dim reliefImage As Bitmap  'relief valve image
        ' InstantInstant is the default, and it stays if no open type is checked or the checked
        ' close type matches no branch.
        reliefImage = IMG_PressureIllustrations.Images(PressureIllustrations.InstantInstant)

        If OPT_OpenType_Snap.Checked Then
            If OPT_CloseType_Snap.Checked Then
                reliefImage = IMG_PressureIllustrations.Images(PressureIllustrations.InstantInstant)
            ElseIf OPT_CloseType_Time.Checked Then
                reliefImage = IMG_PressureIllustrations.Images(PressureIllustrations.InstantTime)
            ElseIf OPT_CloseType_Pressure.Checked Then
                reliefImage = IMG_PressureIllustrations.Images(PressureIllustrations.PressurePressure)
            ElseIf OPT_CloseType_Never.Checked Then
                reliefImage = IMG_PressureIllustrations.Images(PressureIllustrations.InstantNever)
            End If
        ElseIf OPT_OpenType_Time.Checked Then
            If OPT_CloseType_Snap.Checked Then
                reliefImage = IMG_PressureIllustrations.Images(PressureIllustrations.TimeInstant)
            ElseIf OPT_CloseType_Time.Checked Then
                reliefImage = IMG_PressureIllustrations.Images(PressureIllustrations.TimeTime)
            ElseIf OPT_CloseType_Pressure.Checked Then
                reliefImage = IMG_PressureIllustrations.Images(PressureIllustrations.TimePressure)
            ElseIf OPT_CloseType_Never.Checked Then
                reliefImage = IMG_PressureIllustrations.Images(PressureIllustrations.TimeNever)
            End If
        ElseIf OPT_OpenType_Pressure.Checked Then
            ' For pressure opening the close type is not consulted; only the remote sensing box
            ' picks between the two pressure images.
            If CHK_RemoteSensing.Checked Then
                reliefImage = IMG_PressureIllustrations.Images(PressureIllustrations.PressurePressureRemote)
            Else
                reliefImage = IMG_PressureIllustrations.Images(PressureIllustrations.PressurePressure)
            End If
        End If

        PIC_PressureIllustration.Image = reliefImage
    End Sub

    ''' <summary>
    ''' The values are positions in IMG_PressureIllustrations, so the image list order must match
    ''' them.
    ''' </summary>
    Friend Enum PressureIllustrations
        InstantInstant = 0
        TimeInstant = 1
        TimeTime = 2
        PressurePressure = 3
        TimePressure = 4
        InstantNever = 5
        TimeNever = 6
        InstantTime = 7
        PressurePressureRemote = 8
    End Enum

    ''' <summary>
    ''' The values are compared with LST_Profiles.AFTListSelectedValue, so the profile list must use
    ''' these numbers.
    ''' </summary>
    Private Enum rvPresetProfilesEnum
        rvPresetProfilesGeneral = 0
        rvPresetProfilesPassive = 1
        rvPresetProfilesPilot = 2
        rvPresetProfilesBurstDisk = 3
        rvPresetProfilesSurgeAnticipator = 4
    End Enum

    ''' <summary>
    ''' The profile decides which open/close options stay enabled. Defaults are applied only when
    ''' ChangeOpenCloseStates and SetProfileDefaultSettings are both True. SetRemoteSensing runs
    ''' last and can override the remote sensing state set here. An unmatched profile value changes
    ''' no enabled states.
    ''' </summary>
    Private Sub SetOpeningClosingRadiobuttonEnabledStates(ByVal ChangeOpenCloseStates As Boolean)
        'Enable Opening and Closing options if user chooses to NOT use default selections

        Select Case LST_Profiles.AFTListSelectedValue
            Case rvPresetProfilesEnum.rvPresetProfilesGeneral
                If ChangeOpenCloseStates And SetProfileDefaultSettings Then
                    OPT_OpenType_Snap.Checked = True
                    OPT_CloseType_Snap.Checked = True
                    CHK_RemoteSensing.Checked = False
                    CHK_SurgeAnticipation.Checked = False
                End If
                OPT_OpenType_Snap.Enabled = True
                OPT_OpenType_Time.Enabled = True
                OPT_OpenType_Pressure.Enabled = True
                OPT_CloseType_Snap.Enabled = True
                OPT_CloseType_Time.Enabled = True
                OPT_CloseType_Pressure.Enabled = True
                OPT_CloseType_Never.Enabled = True
                CHK_RemoteSensing.Enabled = True
            Case rvPresetProfilesEnum.rvPresetProfilesPassive
                If ChangeOpenCloseStates And SetProfileDefaultSettings Then
                    OPT_OpenType_Pressure.Checked = True
                    OPT_CloseType_Pressure.Checked = True
                    CHK_RemoteSensing.Checked = False
                    CHK_SurgeAnticipation.Checked = False
                End If
                OPT_OpenType_Snap.Enabled = False
                OPT_OpenType_Time.Enabled = False
                OPT_OpenType_Pressure.Enabled = True
                OPT_CloseType_Snap.Enabled = False
                OPT_CloseType_Time.Enabled = False
                OPT_CloseType_Pressure.Enabled = True
                OPT_CloseType_Never.Enabled = False
                CHK_RemoteSensing.Enabled = True
            Case rvPresetProfilesEnum.rvPresetProfilesPilot
                If ChangeOpenCloseStates And SetProfileDefaultSettings Then
                    OPT_OpenType_Time.Checked = True
                    OPT_CloseType_Pressure.Checked = True
                    CHK_RemoteSensing.Checked = False
                    CHK_SurgeAnticipation.Checked = False
                End If
                OPT_OpenType_Snap.Enabled = False
                OPT_OpenType_Time.Enabled = True
                OPT_OpenType_Pressure.Enabled = False
                OPT_CloseType_Snap.Enabled = False
                OPT_CloseType_Time.Enabled = False
                OPT_CloseType_Pressure.Enabled = True
                OPT_CloseType_Never.Enabled = False
                CHK_RemoteSensing.Enabled = True
            Case rvPresetProfilesEnum.rvPresetProfilesBurstDisk
                If ChangeOpenCloseStates And SetProfileDefaultSettings Then
                    OPT_OpenType_Snap.Checked = True
                    OPT_CloseType_Never.Checked = True
                    CHK_ApplyOpeningRate.Checked = False
                    CHK_ApplyClosingRate.Checked = False
                    CHK_RemoteSensing.Checked = False
                    CHK_SurgeAnticipation.Checked = False
                End If
                OPT_OpenType_Snap.Enabled = True
                OPT_OpenType_Time.Enabled = False
                OPT_OpenType_Pressure.Enabled = False
                OPT_CloseType_Snap.Enabled = False
                OPT_CloseType_Time.Enabled = False
                OPT_CloseType_Pressure.Enabled = False
                OPT_CloseType_Never.Enabled = True
                ' Burst disk clears and rebuilds the rate limit grid on every call, whether or not
                ' defaults are applied.
                GRD_RateLimits.Clear()
                SetUpRateLimitsGrid()
                SetRateGridEditColors()
                CHK_RemoteSensing.Enabled = False
            Case rvPresetProfilesEnum.rvPresetProfilesSurgeAnticipator
                If ChangeOpenCloseStates And SetProfileDefaultSettings Then
                    OPT_OpenType_Pressure.Checked = True
                    OPT_CloseType_Pressure.Checked = True
                    ' These defaults include constant backpressure with pressure open/close, so
                    ' SetRemoteSensing below keeps remote sensing checked and enabled.
                    CHK_ConstantBackpressure.Checked = True
                    CHK_RemoteSensing.Checked = True
                    CHK_SurgeAnticipation.Checked = True
                End If
                OPT_OpenType_Snap.Enabled = False
                OPT_OpenType_Time.Enabled = False
                OPT_OpenType_Pressure.Enabled = True
                OPT_CloseType_Snap.Enabled = False
                OPT_CloseType_Time.Enabled = False
                OPT_CloseType_Pressure.Enabled = True
                OPT_CloseType_Never.Enabled = False
                CHK_RemoteSensing.Enabled = True
        End Select
        SetRemoteSensing()
    End Sub

    Private Sub SetPressureSetpointEnableStates()

    End Sub

    Private Sub SetRemoteSensing()
        ' Remote sensing needs pressure opening, pressure closing and constant backpressure
        ' together. Example: Time opening unchecks it, disables it and shows the info label that
        ' explains why.
        If Not OPT_OpenType_Pressure.Checked Or Not OPT_CloseType_Pressure.Checked Or Not CHK_ConstantBackpressure.Checked Then
            If CHK_RemoteSensing.Checked Then
                CHK_RemoteSensing.Checked = False
            End If
            CHK_RemoteSensing.Enabled = False
            LBL_DisableInfo_RemoteSensing.Visible = True
        Else
            CHK_RemoteSensing.Enabled = True
            LBL_DisableInfo_RemoteSensing.Visible = False
        End If
    End Sub

    Private Sub LBL_DisableInfo_RemoteSensing_Click(sender As Object, e As EventArgs) Handles LBL_DisableInfo_RemoteSensing.Click
        ' Lists the same three conditions that SetRemoteSensing tests.
        ShowMessage("To enable the Remote Sensing feature:" & vbCrLf + "1) the valve must be set to Constant Backpressure (Balanced)" & vbCrLf & "2) the Profiles for Opening and Closing must both be set to ""Pressure"". ", MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    Private Sub LBL_DisableInfo_RemoteSensing_NoPipes_Click(sender As Object, e As EventArgs) Handles LBL_DisableInfo_RemoteSensing_NoPipes.Click
        ShowMessage("At least one pipe must be present to enter the Remote Sensing information.", MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    Private Sub GRD_RateLimits_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_RateLimits.KeyDownEdit

        ' Same paste path as the Cv/Xt grid, with focus moved to BTN_ClearRateLimitTable before
        ' pasting.
        If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then
            BTN_ClearRateLimitTable.Focus()
            SpecWindowPasteMultipliers(GRD_RateLimits)
        End If
    End Sub

    'Tab Page Scrolling
    Private Sub GRD_Constants_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_Constants.MouseWheel
        ' Scrolls 5 rows per wheel notch: up only while TopRow is at least 1, and down only while
        ' the last visible row is short of the row count.
        With GRD_Constants
            If e.Delta > 0 And .TopRow >= 1 Then     'Scroll Up
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < GRD_Constants.Rows Then    'Scroll Down
                .TopRow += 5
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same wheel rule as GRD_Constants, but with a step of 3 rows.
    ''' </summary>
    Private Sub GRD_Cv_Xt_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_Cv_Xt.MouseWheel
        With GRD_Cv_Xt
            If e.Delta > 0 And .TopRow >= 1 Then     'Scroll Up
                .TopRow -= 3
            ElseIf e.Delta < 0 And .BottomRow < GRD_Cv_Xt.Rows Then    'Scroll Down
                .TopRow += 3
            End If
        End With
    End Sub

    ''' <summary>
    ''' Wheel scrolling in steps of 3 rows, bounded the same way as the other grids.
    ''' </summary>
    Private Sub GRD_LossMultiplier_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_LossMultiplier.MouseWheel
        With GRD_LossMultiplier
            If e.Delta > 0 And .TopRow >= 1 Then     'Scroll Up
                .TopRow -= 3
            ElseIf e.Delta < 0 And .BottomRow < GRD_LossMultiplier.Rows Then    'Scroll Down
                .TopRow += 3
            End If
        End With
    End Sub

    ''' <summary>
    ''' Wheel scrolling in steps of 3 rows for the rate limit table.
    ''' </summary>
    Private Sub GRD_RateLimits_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_RateLimits.MouseWheel
        With GRD_RateLimits
            If e.Delta > 0 And .TopRow >= 1 Then     'Scroll Up
                .TopRow -= 3

            ElseIf e.Delta < 0 And .BottomRow < GRD_RateLimits.Rows Then    'Scroll Down
                .TopRow += 3
            End If
        End With
    End Sub


    ''' <summary>
    ''' The two transient data grids scroll 5 rows per notch, like GRD_Constants.
    ''' </summary>
    Private Sub GRD_TransientData_ClosingTransient_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_TransientData_ClosingTransient.MouseWheel
        With GRD_TransientData_ClosingTransient
            If e.Delta > 0 And .TopRow >= 1 Then     'Scroll Up
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < GRD_TransientData_ClosingTransient.Rows Then    'Scroll Down
                .TopRow += 5
            End If
        End With
    End Sub
    ''' <summary>
    ''' Opening transient grid: 5 rows per notch, with the same top and bottom limits.
    ''' </summary>
    Private Sub GRD_TransientData_OpeningTransient_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_TransientData_OpeningTransient.MouseWheel
        With GRD_TransientData_OpeningTransient
            If e.Delta > 0 And .TopRow >= 1 Then     'Scroll Up
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < GRD_TransientData_OpeningTransient.Rows Then    'Scroll Down
                .TopRow += 5
            End If
        End With
    End Sub

#End Region

End Class
