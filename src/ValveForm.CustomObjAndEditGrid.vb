Option Compare Text

#Region "Imports"

Imports System.Math
Imports System.Windows.Forms.Control


#End Region

Partial Friend Class ValveForm
    Inherits System.Windows.Forms.Form

#Region "Implements"

    Implements iCommonJunctionForm
    Implements iSpecWinCurveData
    Implements iCommonJunctionTransientform
    Implements iSpecWinOptimization

#End Region

#Region "Declarations"

#End Region
#Region "Transient interface"

    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Relative() As RadioButton Implements iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Relative
        Get
            ' Each call returns a new control that belongs to no form, so this form has no closing
            ' or opening failure-transient controls. Anything set through these properties is not
            ' kept between calls.
            cOPT_AbsoluteTransientFailure_Relative = New RadioButton
        End Get
    End Property

    Public ReadOnly Property cTAB_FailureTransientData_ClosingTransient() As RENVEVIATabPage Implements iCommonJunctionTransientform.cTAB_FailureTransientData_ClosingTransient
        Get
            cTAB_FailureTransientData_ClosingTransient = New RENVEVIATabPage
        End Get
    End Property

    Public ReadOnly Property cFRM_FailureTransientTab_ClosingTransient() As Panel Implements iCommonJunctionTransientform.cFRM_FailureTransientTab_ClosingTransient
        Get
            cFRM_FailureTransientTab_ClosingTransient = New Panel
        End Get
    End Property

    Public ReadOnly Property cGRD_FailureTransientData_ClosingTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iCommonJunctionTransientform.cGRD_FailureTransientData_ClosingTransient
        Get
            cGRD_FailureTransientData_ClosingTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        End Get
    End Property

    Public ReadOnly Property cBTN_EditFailureTransGrid_ClosingTransient() As Button Implements iCommonJunctionTransientform.cBTN_EditFailureTransGrid_ClosingTransient
        Get
            cBTN_EditFailureTransGrid_ClosingTransient = New Button
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowFailureGraph_ClosingTransient() As Button Implements iCommonJunctionTransientform.cBTN_ShowFailureGraph_ClosingTransient
        Get
            cBTN_ShowFailureGraph_ClosingTransient = New Button
        End Get
    End Property

    Public ReadOnly Property cTAB_FailureTransientData_OpeningTransient() As RENVEVIATabPage Implements iCommonJunctionTransientform.cTAB_FailureTransientData_OpeningTransient
        Get
            cTAB_FailureTransientData_OpeningTransient = New RENVEVIATabPage
        End Get
    End Property

    Public ReadOnly Property cFRM_FailureTransientTab_OpeningTransient() As Panel Implements iCommonJunctionTransientform.cFRM_FailureTransientTab_OpeningTransient
        Get
            cFRM_FailureTransientTab_OpeningTransient = New Panel
        End Get
    End Property

    Public ReadOnly Property cGRD_FailureTransientData_OpeningTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iCommonJunctionTransientform.cGRD_FailureTransientData_OpeningTransient
        Get
            cGRD_FailureTransientData_OpeningTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        End Get
    End Property

    Public ReadOnly Property cBTN_EditFailureTransGrid_OpeningTransient() As Button Implements iCommonJunctionTransientform.cBTN_EditFailureTransGrid_OpeningTransient
        Get
            cBTN_EditFailureTransGrid_OpeningTransient = New Button
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowFailureGraph_OpeningTransient() As Button Implements iCommonJunctionTransientform.cBTN_ShowFailureGraph_OpeningTransient
        Get
            cBTN_ShowFailureGraph_OpeningTransient = New Button
        End Get
    End Property

#End Region
#Region "Close"

    Private Sub FrmClosing(eventSender As Object, eventArgs As FormClosingEventArgs) Handles Me.FormClosing

        Try
            ' Any exception thrown while disposing controls is caught and ignored, so the form
            ' always finishes closing.
            DisposeControls(Me)

        Catch eError As Exception

        End Try

    End Sub

#End Region
#Region "FormUsage"

    Public Property FormUsage() As specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As specwinUsageEnum)
            mvarFormUsage = Value
            ' The status tab is hidden only for global edit; setting another usage later does not
            ' show it again.
            If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.TabVisible = False
            End If
        End Set
    End Property

    Private Sub SetFormObj()

        ' The previous working object is dropped and a fresh one is built each time, then flagged
        ' as temporary.
        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        FormJctObj.InitializeJctType(8)
        FormJctObj.ThisIsATempObj = True

    End Sub

    Private Sub SetupReadOnly()

        ' In read-only mode the OK button is hidden and the read-only label takes its place, so
        ' the renamed Cancel button is the only way to close.
        BTN_OK.Visible = False
        BTN_Cancel.Text = "Close"
        BTN_Jump.Enabled = False
        CMB_SameAs.Enabled = False
        LBL_SameAs.Enabled = False
        CMB_CustomList.Enabled = False
        LBL_CustomList.Enabled = False

        With LBL_ReadOnly
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With

    End Sub

    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)

        'Load data directly from the CustomJct.
        '   This does the same task as the above procedure but
        '   does not rely on LOCALVALVEOBJ and LOCALPIPEOBJ.
        '   This is so the overall spec window code does not
        '   have to be modified a lot to make the same processes
        '   work.

        Dim Index As Integer
        Dim RawtempData As String, TempInt As Integer

        ' In EXE mode every error in this routine is skipped, so execution still reaches
        ' Load_ValveData and the clearing of LoadFlag even if the custom object fails partway.
        If EXE_Mode Then On Error Resume Next

        'Turn on the LoadFlag.
        LoadFlag = True

        ' Order matters here: SetUpCustomData runs before the custom data is copied into
        ' FormJctObj, and UnloadCustomData runs only after the raw data has been read from it.
        With CustomJctObj(CustomIndex)

            'Set up all the data in the custom object.
            '   This takes care of the transient name headers.
            .SetUpCustomData(0, "")

            'Set up itself.
            FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))

            'Set the CustomName reference.
            FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName
            TransferOptimizationData()
            TransferTransientData()
            'Raw Data Set at index location one.
            Index = 1
            ' Only the raw data set at index 1 is brought over. When there is none, TempRawDataObj
            ' is left as it was.
            If .IsThereRawData(Index) Then

                'Set up a temporary Raw data object so that the spec window initial display function will work properly.
                '   This temp raw data object is destroyed when the spec window is unloaded.
                TempRawDataObj = Nothing
                TempRawDataObj = New CRawDataSet
                FormJctObj.RawDataFileName = "None"

                'This does the same as importing a Raw_Data_file or generic raw data file.
                RawtempData = CustomJctObj(CustomIndex)(1).BuildDataSetData(True)
                TempInt = 1
                TempRawDataObj.ParseDataSetData(RawtempData, TempInt, True)

                'RefKey should not be blank because it happens to be the one field out of
                '  a Raw_Data_File that is empty.
                TempRawDataObj.RefKey = "None"

            End If

            'No need to keep the custom object loaded.
            .UnloadCustomData()

        End With

        'Now load all the data into the spec window forms.
        '   All methods of raw data (import, from junction, build one)
        '   use this.
        Load_ValveData()

        ' LoadFlag stays on until Load_ValveData has filled the controls.
        LoadFlag = False

        'Has highlight been turned on?
        If HighlightOn Then ToggleHighlightTwice()

    End Sub

#End Region
#Region "Optional Tab"
    Private Sub BTN_AutofillGrid_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_AutofillGrid.Click
        Dim IncrementText, ErrString As String
        Dim Response As DialogResult
        Dim Overwrite As Boolean
        Dim CurrentValueInt As Integer
        Dim IncrementAmtInt As Integer
        Dim I As Integer

        IncrementText = CMB_AutofillGrid.Text
        ' Accepted increments are whole numbers from 1 to 100; anything else shows a message and
        ' leaves the grid untouched.
        IncrementAmtInt = CInteger(IncrementText, False)

        If IncrementAmtInt <= 0 Then
            ErrString = "Increment values must be greater than zero."
        ElseIf IncrementAmtInt > 100 Then
            ErrString = "Increment values cannot be greater than 100."
        End If

        ' ErrString is Nothing when the increment is valid, and Nothing compares equal to
        ' vbNullString in VB, so no message is shown in that case.
        If ErrString <> vbNullString Then
            ShowMessage(ErrString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            With CMB_AutofillGrid
                If .Visible And .Enabled Then .Focus()
            End With
            Exit Sub
        End If

        Overwrite = False

        ' Only column 1 is checked for existing data; values in columns 2 and 3 alone do not bring
        ' up the overwrite prompt.
        With GRD_PctOpen
            For I = 1 To .Rows - 1
                If .TextMatrix(I, 1) <> vbNullString Then
                    Overwrite = True
                    Exit For
                End If
            Next

            If Overwrite Then
                ErrString = "Overwrite existing percentage data?"
                Response = ShowMessage(ErrString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                If Response = DialogResult.No Then
                    Exit Sub
                End If
            End If

            ' Only column 1 is cleared, so columns 2 and 3 keep any earlier values on rows after
            ' the first.
            .Select(1, 1, .Rows - 1, 1)
            .Clear(C1.Win.C1FlexGrid.Classic.ClearWhereSettings.flexClearSelection, C1.Win.C1FlexGrid.Classic.ClearWhatSettings.flexClearText)
            CurrentValueInt = 0
            I = 1
            ' Fills 0, step, 2×step and so on while the value is at most 100. A step of 25 gives
            ' 0, 25, 50, 75, 100 in rows 1 to 5. A step of 1 needs 101 data rows, so the grid must
            ' hold at least 102 rows including the header.
            Do While CurrentValueInt <= 100
                .TextMatrix(I, 1) = ToSTR(CurrentValueInt)
                I = I + 1
                CurrentValueInt = CurrentValueInt + IncrementAmtInt
            Loop

            'Make sure the last value is 100.
            If CSingle(.TextMatrix(I - 1, 1), False, False) <> 100 Then
                ' A step that does not divide 100 leaves the last value short. For example, a step
                ' of 30 gives 0, 30, 60, 90, so 100 is added in row 5.
                .TextMatrix(I, 1) = "100"
            End If

            'Set zeros in the other two columns for the first row.
            .TextMatrix(1, 2) = "0"
            ' Row 1 holds the 0 percent point, so its values in columns 2 and 3 are set to zero.
            .TextMatrix(1, 3) = "0"

            .TopRow = 1
            ' Selection moves to row 2, column 2, the first cell the user still has to fill.
            .Select(2, 2)
        End With

    End Sub
#End Region
#Region "Edit Grid menu"

    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        Dim ControlItem As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

        Me.Cursor = Cursors.WaitCursor

        'Which tab menu should we be using?
        If TAB_Specs.SelectedTab Is TAB_LossModel Then

            ' The menu acts on the grid of the tab that is showing. On the transient tab it is the
            ' first grid when visible, otherwise the second.
            ControlItem = GRD_LossMultiplier

        ElseIf TAB_Specs.SelectedTab Is TAB_Optional Then

            ControlItem = GRD_PctOpen

        ElseIf TAB_Specs.SelectedTab Is TAB_Transient Then


                If GRD_TransientData_FirstTransient.Visible Then
                    ControlItem = GRD_TransientData_FirstTransient
                Else
                ControlItem = GRD_TransientData_SecondTransient


        End If

        End If

            mEditGrid.Hide()

        Select Case e.ClickedItem.Name

            Case mPaste.Name

            SpecWindowPasteMultipliers(ControlItem)

            Case mClear.Name

            ControlItem.Clear(C1.Win.C1FlexGrid.Classic.ClearWhereSettings.flexClearScrollable, C1.Win.C1FlexGrid.Classic.ClearWhatSettings.flexClearText)

            Case mImport.Name

            SpecWindowImportMultipliers(ControlItem, 0)

            Case mCopy.Name

            SpecWindowCopyMultipliers(ControlItem, False, False)

            Case mAddTime.Name

            SpecWindowAddTimeOffset(ControlItem, Me)

            Case mCvVsTime.Name
                Dim CvTimeObj As CalcCvVsTime
                Dim EditToolListInt As Integer
                Dim I As Integer


            ' TransferOpenPctData runs next so that grid edits are in OpenPctInfo before its point
            ' count is checked below.
            CvTimeObj = New CalcCvVsTime

                'Transfer any current pct open data before calling the Cv curve code.
                TransferOpenPctData()

                ' The edit-tool value passed to the curve tool depends only on whether the
                ' constant Kv loss option is checked.
                If OPT_Loss_KvConstant.Checked Then
                EditToolListInt = 7
                Else


                   EditToolListInt = 0

                End If

            With FormJctObj

                ' With no percent-open points yet, the tool gets no data set and the user-defined
                ' profile instead of the current profile.
                If .JValve.OpenPctInfo.NumDataPoints <> 0 Then

                    CvTimeObj.SetUpFormBeforeLoad(EditToolListInt, .JValve.OpenPctInfo, False, CalcCvVsTime.cvtimeTypeEnum.cvtimeBoth, .JValve.OpenPctProfile)

                Else

                    CvTimeObj.SetUpFormBeforeLoad(EditToolListInt, Nothing, False, CalcCvVsTime.cvtimeTypeEnum.cvtimeBoth, OpenPctProfileEnum.OpenPctProfileOptionUserDefined)

                End If

                    CvTimeObj.ShowDialog()

                    ' Nothing changes unless the tool closes with OK. The time data goes to
                    ' JValve(0) and the first grid when that grid is visible, otherwise to
                    ' JValve(1) and the second grid.
                    If CvTimeObj.DialogResult = DialogResult.OK Then

                        ' Percent-open data from the tool is written back only when the valve had
                        ' no points; existing percent-open points are never replaced from this
                        ' item, while the time data below is always replaced on OK. Y values at or
                        ' below GetSpecialOutputFlags(0, True) are shown as blank cells.
                        If .JValve.OpenPctInfo.NumDataPoints = 0 Then

                            'Transfer the Pct Open data back to the valve junction object,
                            '   set up the form, and turn on the loading flag.
                            .JValve.OpenPctInfo.CopyMeFrom(CvTimeObj.LocalPctOpen)
                            .JValve.OpenPctProfile = CvTimeObj.OpenPctProfile

                            'Before the grid is loaded with data, clear it.
                            GRD_PctOpen.Clear()

                            'Set up the grid headers.
                            LoadPctOpenGridHeaders()

                            With .JValve.OpenPctInfo

                                'Reset the maximum number of rows the grid will allow into it.
                                CommonControls.ResetMaxGridRowsOnDataLoad(GRD_PctOpen, .NumDataPoints, 1, True)

                                'Go through each data point.
                                For I = 1 To .NumDataPoints

                                    'Load the x value of the data point into the grid.
                                    GRD_PctOpen.TextMatrix(I, 1) = ToSTR(.XValue(I))

                                    'Load the y value of the data point into the grid (for loss optimization it is always in Cv units).
                                    If .YValue(I, 1) > GetSpecialOutputFlags(0, True) Then GRD_PctOpen.TextMatrix(I, 2) = ToSTR(.YValue(I, 1)) Else GRD_PctOpen.TextMatrix(I, 2) = vbNullString

                                Next I

                            End With


                        End If

                        'Now load the data.
                        If GRD_TransientData_FirstTransient.Visible Then

                            'Clear the grid.
                            GRD_TransientData_FirstTransient.Clear()

                            'Pick it off the junction object and put it into a local data set object.
                            With FormJctObj.JValve(0)

                                'Transfer the data to the local copy of the pct open object from the form.
                                .CopyMeFrom(CvTimeObj.LocalCvVsTime)

                                'Load the headers for the grid.
                                LoadTransientGridHeaders()

                                'Reset the maximum number of rows the grid will allow into it.
                                CommonControls.ResetMaxGridRowsOnDataLoad(GRD_TransientData_FirstTransient, .NumDataPoints, 1, True)

                                'Go through each data point.
                                For I = 1 To .NumDataPoints

                                    'Load the x value of the data point into the grid.
                                    GRD_TransientData_FirstTransient.TextMatrix(I, 1) = ToSTR(.XValue(I))

                                    'Load the y value of the data point into the grid (for loss optimization it is always in Cv units).
                                    If .YValue(I, 1) > GetSpecialOutputFlags(0, True) Then GRD_TransientData_FirstTransient.TextMatrix(I, 2) = ToSTR(.YValue(I, 1)) Else GRD_TransientData_FirstTransient.TextMatrix(I, 2) = vbNullString

                                Next I

                            End With

                        Else

                            'For loss optimization its (B) (only have Cv).
                            'Clear the grid.
                            GRD_TransientData_SecondTransient.Clear()

                            'Pick it off the junction object and put it into a local data set object.
                            With FormJctObj.JValve(1)

                                'Transfer the data to the local copy of the pct open object from the form.
                                .CopyMeFrom(CvTimeObj.LocalCvVsTime)

                                'Load the headers for the grid.
                                LoadTransientGridHeaders()

                                'Reset the maximum number of rows the grid will allow into it.
                                CommonControls.ResetMaxGridRowsOnDataLoad(GRD_TransientData_SecondTransient, .NumDataPoints, 1, True)

                                'Go through each data point.
                                For I = 1 To .NumDataPoints

                                    'Load the x value of the data point into the grid.
                                    GRD_TransientData_SecondTransient.TextMatrix(I, 1) = ToSTR(.XValue(I))

                                    'Load the y value of the data point into the grid (for loss optimization it is always in Cv units).
                                    If .YValue(I, 1) > GetSpecialOutputFlags(0, True) Then GRD_TransientData_SecondTransient.TextMatrix(I, 2) = ToSTR(.YValue(I, 1)) Else GRD_TransientData_SecondTransient.TextMatrix(I, 2) = vbNullString

                                Next I

                            End With
                        End If
                    End If
                End With

            Case mCvVsOpenPct.Name

                Dim CvTimeObj As CalcCvVsTime
                Dim EditToolListInt As Integer
                Dim I As Integer


                CvTimeObj = New CalcCvVsTime


                If OPT_Loss_KvConstant.Checked Then
                    EditToolListInt = 7
                Else
                    EditToolListInt = 0
                End If

                ' Unlike the time tool, this one always receives the current percent-open data and
                ' profile. On OK it replaces them and rebuilds GRD_PctOpen from them.
                CvTimeObj.SetUpFormBeforeLoad(EditToolListInt, FormJctObj.JValve.OpenPctInfo, True, CalcCvVsTime.cvtimeTypeEnum.cvtimeBoth, FormJctObj.JValve.OpenPctProfile)

                CvTimeObj.ShowDialog()

                If CvTimeObj.DialogResult = DialogResult.OK Then

                    'Transfer the Pct Open data back to the valve junction object,
                    '   set up the form, and turn on the loading flag.
                    FormJctObj.JValve.OpenPctInfo.CopyMeFrom(CvTimeObj.LocalPctOpen)
                    FormJctObj.JValve.OpenPctProfile = CvTimeObj.OpenPctProfile

                    'Reset the maximum number of rows the grid will allow into it.
                    CommonControls.ResetMaxGridRowsOnDataLoad(GRD_PctOpen, FormJctObj.JValve.OpenPctInfo.NumDataPoints, 1, True)

                    'Before the grid is loaded with data, clear it.
                    GRD_PctOpen.Clear()

                    'Set up the grid headers.
                    LoadPctOpenGridHeaders()

                    'Set the value to a Pct Rawdataset.
                    With FormJctObj.JValve.OpenPctInfo

                        'Go through each data point.
                        For I = 1 To .NumDataPoints

                            'Load the x value of the data point into the grid.
                            GRD_PctOpen.TextMatrix(I, 1) = ToSTR(.XValue(I))

                            'Load the y value of the data point into the grid (for loss optimization it is always in Cv units).
                            If .YValue(I, 1) > GetSpecialOutputFlags(0, True) _
                                Then GRD_PctOpen.TextMatrix(I, 2) = ToSTR(.YValue(I, 1)) _
                                Else GRD_PctOpen.TextMatrix(I, 2) = vbNullString
                        Next I

                    End With

                End If

            Case mChangeMaxDataPoints.Name
                ChangeMaxAllowedDataPoints(ControlItem, Me)

        End Select

        Me.Cursor = Cursors.Default

    End Sub

#End Region
#Region "Update Graph"

    Private Sub BTN_UpdateGraph_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_UpdateGraph.Click

        'Update MaxGraphX value.
        FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(TXT_MaxAxisValue.Text, False, False)


        ' MaxGraphX is updated on FormJctObj before the redraw, which is passed FormJctObj.
        DisplaySpecWinCurveData(Me, FormJctObj, 0)

    End Sub

#End Region
#Region "Elevation handlers"

    Private Sub CHK_ElevationSame_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CHK_ElevationSame.CheckStateChanged


        ' The indeterminate state matches neither case and changes nothing. Checking blanks and
        ' locks the outlet elevation; unchecking starts it from the inlet value.
        Select Case CHK_ElevationSame.CheckState
            Case CheckState.Checked
                TXT_ElevationOut.Enabled = False
                TXT_ElevationOut.Cursor = Cursor
                TXT_ElevationOut.BackColor = BackColor
                TXT_ElevationOut.Text = ""
            Case CheckState.Unchecked
                TXT_ElevationOut.Enabled = True
                TXT_ElevationOut.Cursor = System.Windows.Forms.Cursors.IBeam
                TXT_ElevationOut.BackColor = TXT_Elevation.BackColor
                TXT_ElevationOut.Text = TXT_Elevation.Text
                With TXT_ElevationOut
                    If .Enabled And .Visible Then .Focus()
                End With


        End Select


    End Sub

#End Region
    Private Sub CMB_BaseAreaType_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CMB_BaseAreaType.SelectedIndexChanged

        'Set up accordingly, blank things out as appropriate.

        If EXE_Mode Then On Error Resume Next

        'Area Units Combobox.
        With CMB_BaseAreaType

            ' A negative index means no type is selected. Units and area are blanked, but nothing
            ' is disabled.
            If .SelectedIndex < 0 Then

                'Clear things out and then leave.
                '   This happens when a custom valve with raw data is chosen.
                CMB_UserBaseAreaUnits.BindStart()
                TXT_UserBaseArea.Text = ""

            Else

                ' The cases test the list value, not the position in the list. Values 0, 1, 4 and
                ' 5 take no user base area, 2 takes an area with area units, and 3 takes a
                ' diameter with diameter units.
                Select Case CMB_BaseAreaType.AFTListSelectedValue()

                    Case 0, 1, 4, 5

                        CMB_UserBaseAreaUnits.BindStart()
                        TXT_UserBaseArea.Text = ""
                        CMB_UserBaseAreaUnits.Enabled = False
                        EnableTextBox(TXT_UserBaseArea, False, True, False)

                    Case 2

                        CMB_UserBaseAreaUnits.Enabled = True
                        EnableTextBox(TXT_UserBaseArea, True, True, False)
                        Load_Area_Units(CMB_UserBaseAreaUnits)
                        If TXT_UserBaseArea.Enabled _
                        And TXT_UserBaseArea.Visible Then TXT_UserBaseArea.Focus()

                    Case 3

                        CMB_UserBaseAreaUnits.Enabled = True
                        EnableTextBox(TXT_UserBaseArea, True, True, False)
                        Load_Diameter_Units(CMB_UserBaseAreaUnits)
                        If TXT_UserBaseArea.Enabled _
                        And TXT_UserBaseArea.Visible Then TXT_UserBaseArea.Focus()


                End Select

            End If

        End With

        CMB_UserBaseAreaUnits.BindEnd()


        ' The base area is applied to the window before ProcessPipeValve runs and the highlight is
        ' toggled.
        SetBaseAreaOnSpecWindow(Me)

        ProcessPipeValve()
        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Changing the generic valve or the area units reprocesses the valve like a base area type
    ''' change, but without the highlight toggle.
    ''' </summary>
    Private Sub CMB_GenericValves_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CMB_GenericValves.SelectedIndexChanged

        ProcessPipeValve()

    End Sub

    Private Sub CMB_UserBaseAreaUnits_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CMB_UserBaseAreaUnits.SelectedIndexChanged

        ProcessPipeValve()

    End Sub
End Class
