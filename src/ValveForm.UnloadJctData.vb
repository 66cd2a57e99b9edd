' Validates the valve form's inputs on close, commits the edited working copy FormJctObj into
' JctObj(CurrentJctIndex), and lets the user load data from a custom type or another junction.
' UnloadJctData runs DataOnCloseOK first, which sets CloseFormFlag and TempRawDataOverwrite; it
' then pulls control values into FormJctObj, copies that into the stored junction, and adjusts
' raw-data references. CopyOtherJct uses JctObj(0) as a scratch junction shared with
' PipeSameAsForm. LoadFlag is raised while controls are repopulated, and the combo handlers check
' it and exit early.
Option Compare Text
Option Strict Off
Option Explicit On

Imports DevExpress.XtraCharts.Printing
Imports DevExpress.XtraNavBar.NavBarCustomDrawEventArgs
Imports DevExpress.Utils.Drawing
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.Utils
Imports DevExpress.XtraBars

Partial Friend Class ValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform
    Implements JUNCTION.iSpecWinOptimization

    ''' <summary>
    ''' Returns True only when every step completes; a failed check returns False, and an exception
    ''' is reported with the result left at its default of False.
    ''' </summary>
    Private Function UnloadJctData() As Boolean
        ' VB sizes this with upper bound NumParentJcts, so it holds NumParentJcts+1 flags; it is
        ' passed to UpdateScenarioJct.
        Dim AffectedParentJcts(COMPDATA.ScenarioMgr.NumParentJcts) As Boolean
        Dim Msg As String
        Try
            ' This must come first, because it sets TempRawDataOverwrite, which is read further
            ' down, and it can fill in an empty junction number box.
            If DataOnCloseOK() = False Then
                UnloadJctData = False
                Exit Function
            End If

            Transfer_Valve_Data(True)

            If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageNormal Then
                ' The build strings captured when the form opened are passed in, and the result
                ' decides whether closing may go ahead.
                ModelSavedStateAfterClose = FormJctObj.GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges(OutputDependentBuildStringUponEntry, FullBuildStringUponFormEntry)

                ' When the user will not have the output cleared, the saved state is reset to the current
                ' model flag and the close is refused. The stored junction stays unchanged.
                If ModelSavedStateAfterClose = GlobalMod.ModelSaveFlagEnum.ClearOutput Then
                    ModelSavedStateAfterClose = GlobalMod.ModelSavedFlag
                    Return False
                End If
            End If

            ' The steady/transient consistency check runs only in normal usage; on failure the
            ' text it returned in Msg is shown and the form stays open.
            If (FormUsage = GlobalMod.specwinUsageEnum.specwinUsageNormal) AndAlso FormJctObj.JValve.SteadyTransientConsistent(FormJctObj, Msg) = False Then
                COMMON.ShowMessage(Msg, 0, 48, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                UnloadJctData = False
                Exit Function
            End If
            ' The old raw data file name is kept before CopyMeFrom overwrites it, so the old and
            ' new names can be compared below.
            Dim SavedFileName As String
            With JctObj(CurrentJctIndex)
                SavedFileName = .RawDataFileName
                ' And evaluates both sides; the old reference is dropped only when the name
                ' changed and the old name was not empty.
                If (.RawDataFileName <> FormJctObj.RawDataFileName) And Not CommonStrings.EmptyString(.RawDataFileName) Then
                    COMPDATA.RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, COMPDATA.ScenarioMgr.CurrentNumber)
                End If

                ' These comparisons must come before CopyMeFrom, since afterwards both objects
                ' match; the image size counts only for a selected junction.
                If FormJctObj.JValve(0).YDataVaries(1) <> .JValve(0).YDataVaries(1) Then GraphicsChange = True
                If (FormJctObj.ImageSize <> .ImageSize) And .Selected Then GraphicsChange = True
                .CopyMeFrom(FormJctObj, 2)
            End With

            If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageNormal Then JUNCTION.DoFinalJctSpecXfer(CurrentJctIndex)
            With JctObj(CurrentJctIndex)
                ' When ElevationSpecified is 2, the committed elevation and its units are
                ' remembered as the last elevation.
                If COMPDATA.ParameterData.ElevationSpecified = 2 Then
                    COMPDATA.ParameterData.LastElevation = .Elevation
                    COMPDATA.ParameterData.LastElevationUnits = .ElevationUnits
                End If
            End With

            ' Clearing the file name, for example old "a.dat" and new empty, forces value 4, so
            ' the scenario and reference updates below still run even though DataOnCloseOK reset
            ' the value to 0.
            If CommonStrings.EmptyString(JctObj(CurrentJctIndex).RawDataFileName) And Not CommonStrings.EmptyString(SavedFileName) Then
                TempRawDataOverwrite = 4
            End If
            ' Only values 1 and 4 update the scenario junction and move raw-data references from
            ' the saved name to the new one.
            If TempRawDataOverwrite = 1 Or TempRawDataOverwrite = 4 Then
                With COMPDATA.ScenarioMgr
                    Call .Scenario(.CurrentNumber).UpdateScenarioJct(CurrentJctIndex, AffectedParentJcts, False)
                End With
                With JctObj(CurrentJctIndex)
                    Call COMPDATA.RawDataManager.ChangeRawDataRefsOnDataSetChange(.Number, 1, SavedFileName, .RawDataFileName)
                End With
            End If

            UnloadJctData = True

        Catch ex As Exception
            COMMON.ShowMessage(ex, Me, "")
        End Try

    End Function

    ''' <summary>
    ''' Interface entry point that loads the custom definition at CustomIndex into the form.
    ''' </summary>
    Public Sub cShowCustomJctEdit(ByRef CustomIndex As Integer) Implements JUNCTION.iCommonJunctionForm.cShowCustomJctEdit
        Try
            LoadDataFromCustomObj(CustomIndex)
        Catch ex As Exception
            COMMON.ShowMessage(ex, Me, "")
        End Try
    End Sub

    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
        Try
            Dim CustomCompIndex As Integer
            Dim Msg As String

            ' Ignores "(None)", no selection, the custom type already applied, and events raised
            ' while loading.
            If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub
            If FormJctObj.CustomName = CMB_CustomList.Text Then Exit Sub
            If LoadFlag Then Exit Sub

            LoadFlag = True
            CustomCompIndex = GetCustomCompIndex(CMB_CustomList.Text)
            ' A result of zero or less means the name is not in the user database; LoadFlag is
            ' cleared here only on this path.
            If CustomCompIndex <= 0 Then
                Msg = "Could not find specified custom junction type in user database."
                COMMON.ShowMessage(Msg, 0, 48, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                LoadFlag = False
                Exit Sub
            End If

            LoadDataFromCustomObj(CustomCompIndex)
        Catch ex As Exception
            COMMON.ShowMessage(ex, Me, "")
        End Try
    End Sub

    Private Sub CMB_CustomList_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.Leave
        ' Hides the custom definition frame whenever focus leaves the list.
        FRM_ValveDef.Visible = False
    End Sub

    Private Sub CMB_SameAs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_SameAs.KeyPress
        ' Typed characters are swallowed, so the list changes only by picking an entry.
        e.Handled = True
    End Sub

    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
        Dim Msg As String
        Dim InputIndex, InputTag As Integer
        ' In EXE_Mode runtime errors are skipped; otherwise they propagate.
        If EXE_Mode Then On Error Resume Next
        If LoadFlag Then Exit Sub
        Msg = CMB_SameAs.Text
        If String.IsNullOrEmpty(Msg) Then Exit Sub

        ' Parent data is copied only when that text is the first entry; the tag passed is 0.
        If Msg = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then
            InputIndex = CMB_SameAs.AFTListSelectedValue()
            CopyOtherJct(InputIndex, 0, True)
        Else
            InputIndex = CMB_SameAs.AFTListSelectedValue()
            InputTag = JctObj(InputIndex).Number

            ' Choosing the junction being edited does nothing.
            If InputIndex = CurrentJctIndex Then
                Exit Sub
            End If

            CopyOtherJct(InputIndex, InputTag, False)
        End If

        ' Clearing the selection lets the same entry be chosen again later.
        CMB_SameAs.SelectedIndex = -1

        If HighlightOn = True Then
            ToggleHighlightTwice()
        End If

    End Sub

    ''' <summary>
    ''' Index 0 means no source junction. A parent copy is refused when the form is editing slot 0
    ''' itself.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
        Dim f As PipeSameAsForm
        If EXE_Mode Then On Error Resume Next

        If OtherJctIndex = 0 Then
            Exit Sub
        End If

        If CopyParentData = True And CurrentJctIndex = 0 Then
            Exit Sub
        End If

        ' When a real junction is edited, or slot 0 is empty, slot 0 is rebuilt as a fresh
        ' CJctCommon of type 8.
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(8)
        End If
        ' The current control values go into FormJctObj and then into slot 0, so the Same As
        ' dialog works on the unsaved edits.
        Transfer_Valve_Data(False)
        JctObj(0).CopyMeFrom(FormJctObj, 5)

        f = New PipeSameAsForm
        With f
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            If CopyParentData Then
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If
            ' Cancel drops the scratch slot unless it is the junction being edited, and leaves
            ' FormJctObj unchanged.
            If .Cancelled Then
                If CurrentJctIndex > 0 Then
                    JctObj(0) = Nothing
                End If
                f = Nothing
                Exit Sub
            End If
        End With

        f = Nothing

        ' The accepted result comes back from slot 0, and the controls are reloaded with LoadFlag
        ' raised so their change handlers exit early.
        FormJctObj.CopyMeFrom(JctObj(0), 5)
        LoadFlag = True
        Load_ValveData()
        LoadFlag = False

        'clear out temporary junction object
        If CurrentJctIndex > 0 Then
            JctObj(0) = Nothing
        End If

        'Unhighlight the selected objects
        If HighlightOn = True Then
            ToggleHighlightTwice()
        End If

    End Sub

    Private Sub CustomValveSetup()
        If EXE_Mode Then On Error Resume Next

        ' A name is selected only when GetCustomCompIndex finds it, meaning a result above 0;
        ' otherwise the list is cleared.
        If GetCustomCompIndex(FormJctObj.CustomName) > 0 Then
            Change_ComboBox_ListIndex(CMB_CustomList, FormJctObj.CustomName, False, False, False)
        Else
            CMB_CustomList.SelectedIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' Each check may set TooBig, and CheckRawData may lead to CloseFormFlag being cleared; either
    ''' case makes the result False.
    ''' </summary>
    Private Function DataOnCloseOK() As Boolean
        Dim TooBig As Boolean

        If EXE_Mode Then On Error Resume Next
        DataOnCloseOK = True
        CloseFormFlag = True
        TooBig = False

        ' The junction number is checked only for a real junction; an empty box is refilled from
        ' the stored number instead of being validated.
        If CurrentJctIndex > 0 Then
            If String.IsNullOrEmpty(TXT_JctNumber.Text) = True Then
                TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
            Else
                ChkJctNum(Me, TooBig)
            End If
        End If

        CheckParameterMagnitude(TXT_RestrictedArea, "CdA", 0!, 1, 0!, 2, TooBig, False)

        CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", TooBig, OPT_InitialPressure_Pressure.Checked)
        CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, TooBig)
        ' Exit pressure is checked only while its box is enabled.
        If TXT_BackPressure.Enabled Then
            CheckSpecWinPressure(TXT_BackPressure, CMB_BackPressureUnits, "Exit Pressure", TooBig, True)
        End If
        CheckSpecWinTemperature(TXT_BackTemperature, CMB_BackTemperatureUnits, TooBig)

        ' Which loss fields are checked depends on the loss option: three K values for the 3-K
        ' source, one loss factor, an equivalent length, or Cv/Kv data.
        If OPT_Loss_KConstant.Checked Then
            If OPT_ValveSource_Darby3K.Checked Then
                CheckParameterMagnitude(TXT_Loss, "K1", 0, 0, 0, 2, TooBig, False)
                CheckParameterMagnitude(TXT_Loss, "Ki", 0, 0, 0, 2, TooBig, False)
                CheckParameterMagnitude(TXT_Loss, "Kd", 0, 0, 0, 2, TooBig, False)
            Else
                CheckParameterMagnitude(TXT_Loss, "Loss Factor", 0.0, 0, 0, 2, TooBig, False)
            End If

        ElseIf OPT_Loss_EquivLength.Checked Then
            CheckParameterMagnitude(TXT_Loss, "Equivalent Length", 0, 0, 0, 2, TooBig, False)

        ElseIf OPT_Loss_CvConstant.Checked Or OPT_Loss_KvConstant.Checked Then
            ' If the user has entered the open percentage data, then enforce a Percent Open > Zero.
            If OPT_FromOpenPctTable.Checked = True Then
                CheckParameterMagnitude(TXT_PctOpen, "Percent Open", 0, 1, 100, 0, TooBig, False)
                ' A negative maximum is treated as having no 100% open point, so closing is
                ' blocked and the second tab is shown.
                If GetMaxCvFromTable() < 0 Then
                    CloseFormFlag = False
                    Dim Msg As String
                    Msg = "You selected to use the control valve loss from the optional Percent Open table, but no 100% open data point exists."
                    COMMON.ShowMessage(Msg, 0, 48, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    TAB_Specs.SelectedIndex = 1
                End If
            Else
                If OPT_Loss_CvConstant.Checked Then
                    CheckParameterMagnitude(TXT_Loss, "Valve Cv", 0, 1, 1, 2, TooBig, False)
                Else
                    CheckParameterMagnitude(TXT_Loss, "Valve Kv", 0, 1, 1, 2, TooBig, False)
                End If
                CheckParameterMagnitude(TXT_xt, "Valve Xt", 0, 1, 1, 0, TooBig, False)
            End If

            ' FL, FD and the inner diameter are checked in both Cv and Kv modes, whether or not
            ' the table is used.
            CheckParameterMagnitude(TXT_FL, "FL", 0, 1, 1, 0, TooBig, False)
            CheckParameterMagnitude(TXT_FD, "FD", 0, 1, 1, 0, TooBig, False)

            CheckParameterMagnitude(TXT_ID, "Valve Inner Diameter", 0, 1, 1, 2, TooBig, False)
        End If

        CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0!, 1, 0!, 2, TooBig, False)

        If TXT_UserBaseArea.Enabled Then
            CheckParameterMagnitude(TXT_UserBaseArea, "Base Area/Diameter", 0!, 1, 0!, 2, TooBig, False)
        End If

        ' Reset on every call; a -1 from CheckRawData blocks closing and is turned back into 0 so
        ' later code does not act on it.
        TempRawDataOverwrite = 0
        If TempRawDataObj IsNot Nothing Then
            Call COMPDATA.CheckRawData(TempRawDataObj, "variable loss raw data set", TempRawDataOverwrite, FormJctObj.Number)
            If TempRawDataOverwrite = -1 Then
                TempRawDataOverwrite = 0
                CloseFormFlag = False
            End If
        End If

        ' Folding CloseFormFlag into TooBig leaves a single condition for the result.
        If CloseFormFlag = False Then TooBig = True

        If TooBig = True Then DataOnCloseOK = False

    End Function

    Private Sub ValveForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        ' A double click is handled as if F2 had been pressed.
        ValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
    End Sub

    Private Sub CheckOptionalDataOnTab()
        With TAB_Optional
            .Text = If(String.IsNullOrEmpty(TAB_Optional.Text), "", TAB_Optional.Text.Trim)
            ' Or evaluates every test. Any non-default optional data shows image 4: a design
            ' factor text other than exactly "1" (so "1.0" counts), a special condition other than
            ' None, or both columns of the first percent-open row filled.
            If TXT_DesignFactorJct.Text <> "1" Or
                OPT_SpecialCondition_None.Checked = False Or
                (Not String.IsNullOrEmpty(GRD_PctOpen.TextMatrix(1, 1)) And
                Not String.IsNullOrEmpty(GRD_PctOpen.TextMatrix(1, 2))) Then
                .ImageIndex = 4
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub
End Class
