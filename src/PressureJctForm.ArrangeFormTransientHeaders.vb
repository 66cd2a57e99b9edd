' Holds the parts of the pressure junction editor form that arrange its layout, maintain the
' transient grids and move data between the form and the junction objects. ArrangeForm sets which
' tabs show and sizes the transient frames; LoadTransientGridHeaders sets the grid headings from
' the chosen units and options. UpdateTransGraph and CheckTransientOnTab read those grids into
' data sets. The shared FormJctObj is the working copy: LoadDataFromCustomObj fills it, and
' UnloadJctData checks it and copies it into JctObj(CurrentJctIndex). The transient-interface
' properties return the form's second-transient button and checkbox; the other properties return
' new controls that are not placed on the form.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class PressureJctForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm
	Implements iCommonJunctionTransientForm

#Region "Declarations for common transient failure objects"
  Public ReadOnly Property cBTN_ShowGraph_SecondTransient() As System.Windows.Forms.Button Implements iCommonJunctionTransientForm.cBTN_ShowGraph_SecondTransient
    Get
      cBTN_ShowGraph_SecondTransient = BTN_ShowGraph_SecondTransient
    End Get
  End Property

  Public ReadOnly Property cCHK_RepeatTransient_SecondTransient() As System.Windows.Forms.CheckBox Implements iCommonJunctionTransientForm.cCHK_RepeatTransient_SecondTransient
    Get
      cCHK_RepeatTransient_SecondTransient = CHK_RepeatTransient_SecondTransient
    End Get
  End Property

  Public ReadOnly Property cOPT_AbsoluteTransientFailure_Absolute() As System.Windows.Forms.RadioButton Implements iCommonJunctionTransientForm.cOPT_AbsoluteTransientFailure_Absolute
    Get
      ' Each read of this and the following interface properties creates a new control that is not
      ' added to the form, so two reads never return the same instance.
      cOPT_AbsoluteTransientFailure_Absolute = New System.Windows.Forms.RadioButton
    End Get
  End Property

  Public ReadOnly Property cOPT_AbsoluteTransientFailure_Relative() As System.Windows.Forms.RadioButton Implements iCommonJunctionTransientForm.cOPT_AbsoluteTransientFailure_Relative
    Get
      cOPT_AbsoluteTransientFailure_Relative = New System.Windows.Forms.RadioButton
    End Get
  End Property

  Public ReadOnly Property cTAB_FailureTransientData_ClosingTransient() As RENVEVIATabPage Implements iCommonJunctionTransientForm.cTAB_FailureTransientData_ClosingTransient
    Get
      cTAB_FailureTransientData_ClosingTransient = New RENVEVIATabPage
    End Get
  End Property

  Public ReadOnly Property cFRM_FailureTransientTab_ClosingTransient() As System.Windows.Forms.Panel Implements iCommonJunctionTransientForm.cFRM_FailureTransientTab_ClosingTransient
    Get
      cFRM_FailureTransientTab_ClosingTransient = New System.Windows.Forms.Panel
    End Get
  End Property

  Public ReadOnly Property cGRD_FailureTransientData_ClosingTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iCommonJunctionTransientForm.cGRD_FailureTransientData_ClosingTransient
    Get
      cGRD_FailureTransientData_ClosingTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    End Get
  End Property

  Public ReadOnly Property cBTN_EditFailureTransGrid_ClosingTransient() As System.Windows.Forms.Button Implements iCommonJunctionTransientForm.cBTN_EditFailureTransGrid_ClosingTransient
    Get
      cBTN_EditFailureTransGrid_ClosingTransient = New System.Windows.Forms.Button
    End Get
  End Property

  Public ReadOnly Property cBTN_ShowFailureGraph_ClosingTransient() As System.Windows.Forms.Button Implements iCommonJunctionTransientForm.cBTN_ShowFailureGraph_ClosingTransient
    Get
      cBTN_ShowFailureGraph_ClosingTransient = New System.Windows.Forms.Button
    End Get
  End Property

  Public ReadOnly Property cTAB_FailureTransientData_OpeningTransient() As RENVEVIATabPage Implements iCommonJunctionTransientForm.cTAB_FailureTransientData_OpeningTransient
    Get
      cTAB_FailureTransientData_OpeningTransient = New RENVEVIATabPage
    End Get
  End Property

  Public ReadOnly Property cFRM_FailureTransientTab_OpeningTransient() As System.Windows.Forms.Panel Implements iCommonJunctionTransientForm.cFRM_FailureTransientTab_OpeningTransient
    Get
      cFRM_FailureTransientTab_OpeningTransient = New System.Windows.Forms.Panel
    End Get
  End Property

  Public ReadOnly Property cGRD_FailureTransientData_OpeningTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iCommonJunctionTransientForm.cGRD_FailureTransientData_OpeningTransient
    Get
      cGRD_FailureTransientData_OpeningTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    End Get
  End Property

  Public ReadOnly Property cBTN_EditFailureTransGrid_OpeningTransient() As System.Windows.Forms.Button Implements iCommonJunctionTransientForm.cBTN_EditFailureTransGrid_OpeningTransient
    Get
      cBTN_EditFailureTransGrid_OpeningTransient = New System.Windows.Forms.Button
    End Get
  End Property

  Public ReadOnly Property cBTN_ShowFailureGraph_OpeningTransient() As System.Windows.Forms.Button Implements iCommonJunctionTransientForm.cBTN_ShowFailureGraph_OpeningTransient
    Get
      cBTN_ShowFailureGraph_OpeningTransient = New System.Windows.Forms.Button
    End Get
  End Property

#End Region


#Region "Form_Handlers - MDIChange, Load, Activate, Close"
	
  ''' <summary>
  ''' Raised on every close. The form's controls are disposed here, and any exception is ignored so
  ''' the close still completes.
  ''' </summary>
  Private Sub FrmClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    Try
      CommonControls.DisposeControls(Me)
    Catch ex As Exception
    End Try
  End Sub

#End Region
	
  ''' <summary>
  ''' Sets which tabs and frames show, and resizes the transient area to fill the space left by the
  ''' hidden periodic and reflection controls.
  ''' </summary>
  Private Sub ArrangeForm()

    SetFormStyles(Me, 0)
    CMB_ElevDeltaUnits.Visible = False
    ' The sizing tab appears only when no automated sizing is in use and full cost mode is on. It
    ' is then relabelled as a cost-report tab, the "All" option is hidden and its frame is 20
    ' pixels shorter. In every other case the tab is hidden.
    If Not IsAutomatedSizingUsedAny() Then
      If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
        TAB_Sizing.Text = "Cost"
        OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
        OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
        OPT_IncludeCost_All.Visible = False
        FRM_Sizing.Height = FRM_Sizing.Height - 20
        FRM_Sizing.Text = "Cost Report"
      Else
        TAB_Sizing.TabVisible = False
      End If
    Else
      TAB_Sizing.TabVisible = False
    End If

    SetTabStopsInAFTListBox(LST_CostsInfo, New Integer() {50})

    TAB_Event_FirstEvent.Image = My.Resources.aft16_Flag_Blue
    TAB_Event_SecondEvent.Image = My.Resources.aft16_Flag_Green
    TAB_TransientData_FirstTransient.Image = My.Resources.aft16_Flag_Blue
    TAB_TransientData_SecondTransient.Image = My.Resources.aft16_Flag_Green

    If XTSEnabled = False Then TAB_Transient.TabVisible = False

    OPT_ApplyTransient_NoReflections.Visible = False
    LBL_InfinitePipe.Visible = False
    FRM_Periodic.Visible = False
    CHK_Periodic.Visible = False
    FRM_ApplyTransient.Width = FRM_Event.Width
    ' The apply-transient frame is fixed at 63 pixels high, and the event frame starts 8 pixels
    ' below it. For example, with FRM_ApplyTransient.Top = 10, FRM_Event.Top becomes 81.
    FRM_ApplyTransient.Height = 63
    FRM_Event.Top = FRM_ApplyTransient.Top + FRM_ApplyTransient.Height + 8
    ' Makes the event frame end where FRM_TransientData ends. For example, with TransientData Top
    ' 10 and Height 300 and Event Top 81, the height is 300 - 71 = 229.
    FRM_Event.Height = FRM_TransientData.Height - (FRM_Event.Top - FRM_TransientData.Top)
    ' Sets TAB_Event's height so its bottom edge matches the bottom of TAB_TransientData, measured
    ' from the same form coordinates. The casts reach the Height and Top of the base Control.
    CType(TAB_Event, System.Windows.Forms.Control).Height = FRM_TransientData.Top + CType(TAB_TransientData, System.Windows.Forms.Control).Top + CType(TAB_TransientData, System.Windows.Forms.Control).Height - FRM_Event.Top - CType(TAB_Event, System.Windows.Forms.Control).Top

    ' At complexity level 100 or higher, the design alerts and sizing tabs and the design frame
    ' are hidden. The icon frame moves up to the display frame's Top to fill the gap.
    If (ComplexityLevel >= 100) Then
      TAB_DesignAlerts.TabVisible = False
      TAB_Sizing.TabVisible = False
      FRM_Design.Visible = False
      FRM_Icon.Top = FRM_Display.Top
    End If

    TAB_Specs.SelectedTab = TAB_PressureModel
  End Sub

  ''' <summary>
  ''' Shows icon 1 on the transient tab when the None option is checked and the first transient
  ''' grid's pressure column holds values that differ from each other. Otherwise the tab has no
  ''' image (-1).
  ''' </summary>
  Private Sub CheckTransientOnTab()
    Dim StoreFlag As Boolean
    Dim TransCheck As CRawDataSet
    With TAB_Transient
      If OPT_ApplyTransient_None.Checked = True Then
        ' A temporary data set with one Y group receives the first grid's data so that YDataVaries
        ' can be checked. It is released right after.
        TransCheck = New CRawDataSet
        With TransCheck
          Call .ResetNumYGroups(1)
          .XUnits = ParameterData.PreferredUnits(24)
          .YUnits(1) = ("None")
          Call .TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
          StoreFlag = .YDataVaries(1)
        End With
        TransCheck = Nothing
      Else
        StoreFlag = False
      End If
      .Text = TAB_Transient.Text.Trim
      If StoreFlag Then
        .ImageIndex = 1
      Else
        .ImageIndex = -1
      End If
    End With
  End Sub

  ''' <summary>
  ''' Opens the cost dialog against junction slot 0. When the form edits a real junction (index
  ''' above 0), slot 0 is first rebuilt as a fresh copy of the working object so the dialog sees the
  ''' form's current values.
  ''' </summary>
  Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
    Dim DialogFlag As DialogResult
    Dim frmCostApf As CostApplyMgrForm
    If CurrentJctIndex > 0 Then
      JctObj(0) = Nothing
      JctObj(0) = New CJctCommon
      JctObj(0).InitializeJctType(FormJctObj.JctType)
      JctObj(0).CopyMeFrom(FormJctObj, CJctCommon.CopyToObjEnum.copyFormToObjGen)
    End If

    frmCostApf = New CostApplyMgrForm
    With frmCostApf
      Call .SetupForm(objtypesEnum.objtypeJct, 0)
      DialogFlag = .ShowDialog(Me)
      ' Only an OK result copies the edited slot 0 back into the working object and refreshes the
      ' cost list. On Cancel the form's data is left as it was.
      If DialogFlag = System.Windows.Forms.DialogResult.OK Then
        FormJctObj.CopyMeFrom(JctObj(0), CJctCommon.CopyToObjEnum.copyFormToObjGen)
        Call FillJctCostInfo(LST_CostsInfo, FormJctObj)
      End If
    End With
    frmCostApf.Dispose()
  End Sub

	Private Sub CHK_Periodic_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_Periodic.CheckStateChanged
	End Sub
	
	''' <summary>
	''' Leaving the units combo rebuilds the transient grid headings, so the pressure column shows
	''' the unit just chosen.
	''' </summary>
	Private Sub CMB_PressureUnits_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_PressureUnits.Leave
		Call LoadTransientGridHeaders()
	End Sub
	
	''' <summary>
	''' Rebuilds both transient grids with the same three-column layout: data point number, time in
	''' the preferred time units, and pressure. The loop pass selects the grid, first then second.
	''' </summary>
	Private Sub LoadTransientGridHeaders()
		Dim MyCase As Integer
		Dim RowLCV As Integer
		
		For MyCase = 0 To 1
			Select Case MyCase
				Case 0
          Call SetGridMaxRows(GRD_TransientData_FirstTransient, 1)
          With GRD_TransientData_FirstTransient
            .Cols = 3
            Call .set_TextMatrix(0, 0, "Data" & vbCrLf & "Point")
              Call .set_TextMatrix(0, 1, "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")")
              ' The pressure heading depends on two options. Absolute mode gives stagnation or
              ' static pressure in the combo's unit. Relative mode gives a percentage of steady
              ' state with no unit.
              If OPT_AbsoluteTransient_Absolute.Checked Then
                If OPT_Stagnation_Stagnation.Checked Then
                  Call .set_TextMatrix(0, 2, "Stag. Press." & vbCrLf & "(" & CType(CMB_PressureUnits, System.Windows.Forms.ComboBox).Text & ")")
                Else
                  Call .set_TextMatrix(0, 2, "Static Press." & vbCrLf & "(" & CType(CMB_PressureUnits, System.Windows.Forms.ComboBox).Text & ")")
                End If
              Else
                Call .set_TextMatrix(0, 2, "% Pressure of" & vbCrLf & "Steady State")
              End If
              ' Column 0 of every data row holds its row number, 1 to Rows - 1. Row 0 is the
              ' heading.
              For RowLCV = 1 To .Rows - 1
                Call .set_TextMatrix(RowLCV, 0, ToSTR(RowLCV))
              Next RowLCV
              Call .set_FixedAlignment(0, AlignmentSettings.flexAlignCenterBottom)
              Call .set_FixedAlignment(1, AlignmentSettings.flexAlignCenterBottom)
              Call .set_FixedAlignment(2, AlignmentSettings.flexAlignCenterBottom)
              Call .set_ColAlignment(0, AlignmentSettings.flexAlignCenterBottom)
              Call .set_ColAlignment(1, AlignmentSettings.flexAlignRightBottom)
              Call .set_ColAlignment(2, AlignmentSettings.flexAlignRightBottom)
            End With
				Case 1
          Call SetGridMaxRows(GRD_TransientData_SecondTransient, 1)
          With GRD_TransientData_SecondTransient
            .Cols = 3
            Call .set_TextMatrix(0, 0, "Data" & vbCrLf & "Point")
              Call .set_TextMatrix(0, 1, "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")")
              If OPT_AbsoluteTransient_Absolute.Checked Then
                If OPT_Stagnation_Stagnation.Checked Then
                  Call .set_TextMatrix(0, 2, "Stag. Press." & vbCrLf & "(" & CType(CMB_PressureUnits, System.Windows.Forms.ComboBox).Text & ")")
                Else
                  Call .set_TextMatrix(0, 2, "Static Press." & vbCrLf & "(" & CType(CMB_PressureUnits, System.Windows.Forms.ComboBox).Text & ")")
                End If
              Else
                Call .set_TextMatrix(0, 2, "% Pressure of" & vbCrLf & "Steady State")
              End If
              For RowLCV = 1 To .Rows - 1
                Call .set_TextMatrix(RowLCV, 0, ToSTR(RowLCV))
              Next RowLCV
              Call .set_FixedAlignment(0, AlignmentSettings.flexAlignCenterBottom)
              Call .set_FixedAlignment(1, AlignmentSettings.flexAlignCenterBottom)
              Call .set_FixedAlignment(2, AlignmentSettings.flexAlignCenterBottom)
              Call .set_ColAlignment(0, AlignmentSettings.flexAlignCenterBottom)
              Call .set_ColAlignment(1, AlignmentSettings.flexAlignRightBottom)
              Call .set_ColAlignment(2, AlignmentSettings.flexAlignRightBottom)
          End With
			End Select
      ' Both grids are resized on each pass, so the final sizing comes after both have their
      ' headings.
      Call SizeGridGenericTopBottomRowsOnly(GRD_TransientData_FirstTransient, 10, 0)
      Call SizeGridGenericTopBottomRowsOnly(GRD_TransientData_SecondTransient, 10, 0)
		Next MyCase
	End Sub
	
  ''' <summary>
  ''' Index 0 uses the first transient grid and index 1 the second. Any other value does nothing.
  ''' </summary>
  Private Sub UpdateTransGraph(ByRef Index As Integer)
    Select Case Index
      Case 0
        With GRD_TransientData_FirstTransient
          ' Clears the stored transient data for this index, then loads the grid's rows into
          ' JPresKnown(Index). The graph therefore shows only what the grid holds now.
          Call FormJctObj.JPresKnown.ClearAllTransientData(Index, False, 1)
          Call FormJctObj.JPresKnown(Index).TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
        End With
        With FormJctObj.JPresKnown(Index)
          ' The axis units are taken from the grid's heading text, including the line break. The
          ' graph opens only when at least one data point was read, so an empty grid shows
          ' nothing.
          If .NumDataPoints > 0 Then
            .XUnits = GRD_TransientData_FirstTransient.get_TextMatrix(0, 1)
            .YUnits(1) = GRD_TransientData_FirstTransient.get_TextMatrix(0, 2)
            Call DisplayQuickGraphData(Me, FormJctObj.JPresKnown(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", False, "", "", "", 1, -1, 100000, -1, -1)
          End If
        End With
      Case 1
        With GRD_TransientData_SecondTransient
          Call FormJctObj.JPresKnown.ClearAllTransientData(Index, False, 1)
          Call FormJctObj.JPresKnown(Index).TransferDataFromGrid(GRD_TransientData_SecondTransient, 1, 1, 1, 0)
        End With
        With FormJctObj.JPresKnown(Index)
          If .NumDataPoints > 0 Then
            .XUnits = GRD_TransientData_SecondTransient.get_TextMatrix(0, 1)
            .YUnits(1) = GRD_TransientData_SecondTransient.get_TextMatrix(0, 2)
            Call DisplayQuickGraphData(Me, FormJctObj.JPresKnown(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", False, "", "", "", 1, -1, 100000, -1, -1)
          End If
        End With
    End Select
  End Sub

  ''' <summary>
  ''' Flags the optional tab with icon 4 whenever the design factor text is not exactly "1". For
  ''' example, "1.0" or "" also set the flag, because this compares text, not numbers.
  ''' </summary>
  Private Sub CheckOptionalDataOnTab()
    With TAB_Optional
      .Text = TAB_Optional.Text.Trim
      If TXT_DesignFactorJct.Text <> "1" Then
        .ImageIndex = 4
      Else
        .ImageIndex = -1
      End If
    End With
  End Sub

	''' <summary>
	''' Setting global-edit usage hides the status tab. Setting another usage later does not show it
	''' again.
	''' </summary>
	Public Property FormUsage() As specwinUsageEnum
		Get
			FormUsage = mvarFormUsage
		End Get
		Set(ByVal Value As specwinUsageEnum)
			mvarFormUsage = Value
			If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
				TAB_Status.TabVisible = False
			End If
		End Set
	End Property
	
	''' <summary>
	''' Maps the cost option to the optimize flag: DoNotInclude gives 0, CostReportOnly gives 2 and
	''' All gives 3. If none is checked, the flag keeps its old value. When EXE_Mode is set, errors
	''' here are skipped.
	''' </summary>
	Private Sub TransferOptimizationData()
		If EXE_Mode Then On Error Resume Next
		With FormJctObj.JPresKnown
			If OPT_IncludeCost_DoNotInclude.Checked = True Then
				.OptimizeFlag = 0
			ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then 
				.OptimizeFlag = 2
			ElseIf OPT_IncludeCost_All.Checked = True Then 
				.OptimizeFlag = 3
			End If
		End With
	End Sub
	
	''' <summary>
	''' Replaces the working object with a new temporary junction of type 4. Earlier form data is
	''' discarded.
	''' </summary>
	Private Sub SetFormObj()
		FormJctObj = Nothing
		FormJctObj = New CJctCommon
		FormJctObj.ThisIsATempObj = True
		FormJctObj.InitializeJctType(4)
	End Sub
	
	''' <summary>
	''' Turns the form into a viewer. OK is hidden, Cancel becomes Close, jump and the same-as and
	''' custom lists are disabled, and the read-only label is shown where the OK button was.
	''' </summary>
	Private Sub SetupReadOnly()
    With LBL_ReadOnly
      BTN_OK.Visible = False
      BTN_Cancel.Text = "Close"
      BTN_Jump.Enabled = False
      CMB_SameAs.Enabled = False
      LBL_SameAs.Enabled = False
      CMB_CustomList.Enabled = False
      LBL_CustomList.Enabled = False
      .Left = BTN_OK.Left
      .Top = BTN_OK.Top
      .Visible = True
    End With
  End Sub
	
	''' <summary>
	''' LoadFlag stays True for the whole load. The custom object's data is set up before it is
	''' copied and unloaded again before Load_PressureJctData fills the controls from the working
	''' object.
	''' </summary>
	Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
		If EXE_Mode Then On Error Resume Next
		LoadFlag = True
    With CustomJctObj(CustomIndex)
      Call .SetUpCustomData(0, "")
    End With
		Call FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
		FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName
		Call TransferOptimizationData()
		Call TransferTransientData()
    Call CustomJctObj(CustomIndex).UnloadCustomData()
    Call Load_PressureJctData()
    LoadFlag = False
		' When highlighting is on (-1), toggling twice reapplies it and leaves it on.
		If HighlightOn = -1 Then ToggleHighlightTwice()
	End Sub
	
	''' <summary>
	''' Returns True only after the form's data has been checked and committed to
	''' JctObj(CurrentJctIndex). Each early return of False leaves that junction unchanged.
	''' </summary>
	Private Function UnloadJctData() As Boolean
		Dim ChangeFlag As Boolean
		Dim Message As String
		Dim DeleteConnIt() As Boolean
		' Holds one entry per parent junction of the scenario manager. Index 0 is included because
		' ReDim takes an upper bound.
		ReDim DeleteConnIt(ScenarioMgr.NumParentJcts)
		
		If EXE_Mode Then On Error Resume Next
		' A DataOnCloseOK of zero rejects the close before anything is read from the controls.
		If DataOnCloseOK = 0 Then
			UnloadJctData = False
			Exit Function
		End If
    Call Transfer_PressureJct_Data(True)
    If FormUsage = specwinUsageEnum.specwinUsageNormal Then
      ModelSavedStateAfterClose = FormJctObj.GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges(OutputDependentBuildStringUponEntry, FullBuildStringUponFormEntry)
      ' A saved state of -999 cancels the close. The model's previous saved flag is restored so
      ' the aborted check leaves no trace.
      If ModelSavedStateAfterClose = -999 Then
        ModelSavedStateAfterClose = ModelSavedFlag
        UnloadJctData = False
        Exit Function
      End If
    End If

    If FormUsage = specwinUsageEnum.specwinUsageNormal Then
      ' In normal use, steady and transient settings must agree. Otherwise the returned message is
      ' shown and the form stays open.
      If FormJctObj.JPresKnown.SteadyTransientConsistent(FormJctObj, Message) = False Then
        Call ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        UnloadJctData = False
        Exit Function
      End If
    End If
    ' A change in whether the first transient's pressure varies, or a size change on a selected
    ' junction, marks graphics for redraw before the copy overwrites the old values.
    If FormJctObj.JPresKnown(0).YDataVaries(1) <> JctObj(CurrentJctIndex).JPresKnown(0).YDataVaries(1) Then GraphicsChange = True
    If (FormJctObj.ImageSize <> JctObj(CurrentJctIndex).ImageSize) And JctObj(CurrentJctIndex).Selected Then GraphicsChange = True
    JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, CJctCommon.CopyToObjEnum.copyFormToObjKeepOutput)
    If FormUsage = specwinUsageEnum.specwinUsageNormal Then Call DoFinalJctSpecXfer(CurrentJctIndex)
    With JctObj(CurrentJctIndex)
      ' When ElevationSpecified is 2, this junction's elevation and units are kept as the last
      ' elevation.
      If ParameterData.ElevationSpecified = 2 Then
        ParameterData.LastElevation = .Elevation
        ParameterData.LastElevationUnits = .ElevationUnits
      End If
    End With

    UnloadJctData = True
  End Function

End Class
