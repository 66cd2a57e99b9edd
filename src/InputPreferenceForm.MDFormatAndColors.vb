' Moves the model data display preferences between COMPDATA.MDPref and the controls on this form.
' LoadMDFormat fills the controls from MDPref. The color buttons edit the rows of
' GRD_ScenarioColors or TempChangeColor, and then call SetDataChangeGrid to redraw the sample
' grid. Each scenario row stores its color in RowData, and the last row is "Current". Cancel puts
' back SaveMDPrefStructure and the temporary pipe and junction settings, while OK runs
' Transfer_ModelData and commits those temporary settings.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports C1.Win.C1FlexGrid


Partial Friend Class InputPreferenceForm
  Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
  ''' <summary>
  ''' Designer-declared controls; WithEvents lets the Handles clauses in this class bind to their
  ''' events.
  ''' </summary>
  Public WithEvents CHK_ShowDesignAlerts As System.Windows.Forms.CheckBox
  Public WithEvents CHK_ShowForceSets As System.Windows.Forms.CheckBox
  Public WithEvents LBL_PipeParamCount As System.Windows.Forms.Label
  Public WithEvents LBL_JctParamCount As System.Windows.Forms.Label
  Public WithEvents LBL_JctCount As System.Windows.Forms.Label
  Public WithEvents LBL_PipeCount As System.Windows.Forms.Label
  Public WithEvents CHK_BillOfMaterials As System.Windows.Forms.CheckBox
#End Region


  ''' <summary>
  ''' Because of On Error Resume Next, a failing step is skipped silently and loading continues with
  ''' the next control.
  ''' </summary>
  Private Sub LoadMDFormat()
    'private setting up the FORMAT MD form

    Dim TempString As String
    Dim J As Integer


    On Error Resume Next

    'load sides formatting
    Select Case COMPDATA.MDPref.MDDisplayType
      Case MDDisplayTypeEnum.mddisplaytypeCurrentOnly
        OPT_DisplayType_CurrentScenario.Checked = True
      Case MDDisplayTypeEnum.mddisplaytypeAncentors
        OPT_DisplayType_AllAncestors.Checked = True
    End Select

    ' The grid is cleared to its header first, so rows from an earlier load or from App Defaults
    ' are not duplicated.
    SetupScenarioColorGrid()
    With GRD_ScenarioColors
      ' Rows are added oldest first, so with NumScenarioColors = 3 the rows read "Ancestor #2",
      ' "Ancestor #1", "Current". The color goes into both the cell and RowData.
      For J = 1 To COMPDATA.MDPref.NumScenarioColors
        If J = COMPDATA.MDPref.NumScenarioColors Then
          TempString = "Current" & vbTab
        Else
          TempString = "Ancestor #" & ToSTR(COMPDATA.MDPref.NumScenarioColors - J) & vbTab
        End If
        .AddItem(TempString)
        .Row = .Rows - 1
        .Col = 1
        .CellBackColor = COMPDATA.MDPref.ScenarioColors(J)
        .set_RowData(.Row, COMPDATA.MDPref.ScenarioColors(J))

      Next J
      ' Clearing Row and Col leaves no cell selected, so the Change Color button rejects a click
      ' until the user picks a row.
      .Row = -1
      .Col = -1
    End With
    SizeGridGeneric(GRD_ScenarioColors, 10, 0, False, False)

    'load data change formatting
    If COMPDATA.MDPref.ShowGridsBW Then
      OPT_GridHeaderBW.Checked = True
      TXT_GridHeaderColor.BackColor = COMPDATA.MDPref.HeaderColor
    Else
      OPT_GridHeaderColor.Checked = True
      TXT_GridHeaderColor.BackColor = COMPDATA.MDPref.HeaderColor
    End If

    ' Setting SelectedIndex may raise SelectedIndexChanged before TempChangeColor is loaded, so
    ' the sample grid is drawn again explicitly once the color is set.
    CMB_DataChangeType.SelectedIndex = COMPDATA.MDPref.DataChangeType
    TempChangeColor = COMPDATA.MDPref.DataChangeColor
    SetDataChangeGrid()

    'load miscellaneous preferences
    If COMPDATA.MDPref.PipeElevStyle = 0 Then
      ' PipeElevStyle 0 means the feature is off; 1, 2 and 3 select the intermediate,
      ' non-horizontal and all options.
      CHK_ShowPipeElev.CheckState = System.Windows.Forms.CheckState.Unchecked
    Else
      CHK_ShowPipeElev.CheckState = System.Windows.Forms.CheckState.Checked
      Select Case COMPDATA.MDPref.PipeElevStyle
        Case 1
          OPT_ShowPipeElev_IntermediateOnly.Checked = True
        Case 2
          OPT_ShowPipeElev_NonHorizontalOnly.Checked = True
        Case 3
          OPT_ShowPipeElev_All.Checked = True
      End Select
    End If
    ' The handler is called directly because setting CheckState to its current value raises no
    ' event, and the elevation frame's enabled state still has to match the check box.
    CHK_ShowPipeElev_CheckStateChanged(CHK_ShowPipeElev, New System.EventArgs())

    If COMPDATA.MDPref.ShowJctRawData = 0 Then
      CHK_ShowJctRawData.CheckState = System.Windows.Forms.CheckState.Unchecked
    Else
      CHK_ShowJctRawData.CheckState = System.Windows.Forms.CheckState.Checked
    End If

    If COMPDATA.MDPref.ShowDesignAlerts = 0 Then
      CHK_ShowDesignAlerts.CheckState = System.Windows.Forms.CheckState.Unchecked
    Else
      CHK_ShowDesignAlerts.CheckState = System.Windows.Forms.CheckState.Checked
    End If

    If COMPDATA.MDPref.IncludeBillOfMaterials = 0 Then
      CHK_BillOfMaterials.CheckState = System.Windows.Forms.CheckState.Unchecked
    Else
      CHK_BillOfMaterials.CheckState = System.Windows.Forms.CheckState.Checked
    End If


  End Sub
  ''' <summary>
  ''' Builds a three-row sample grid that shows how data changes will appear with the current
  ''' scenario colors and change style.
  ''' </summary>
  Private Sub SetDataChangeGrid()
    'DESCRIPTION:   set up the Change Format grid

    Dim J As Integer
    Dim TempRow As Integer
    Dim TempColor As System.Drawing.Color

    On Error Resume Next

    With GRD_DataChangeFormat
      .Clear()
      .InitRENVEVIAGrid(Me.Name, True)

      For J = 0 To 2
        .set_TextMatrix(0, J, "Param #" & ToSTR(J + 1))
        SetGridColAlignment(GRD_DataChangeFormat, (C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom), J, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom)
      Next J

      'JUST FILL THAT GRID UP WITH SOME PRETTY DATA

      .set_TextMatrix(1, 0, "4.21") : .set_TextMatrix(2, 0, "4.21") : .set_TextMatrix(3, 0, "4.21")
      ' The sample values are chosen so that exactly one cell differs from the row above in each
      ' step: Param #2 goes from 12.34 to 599.05 (row 1 to 2), and Param #3 goes from 120.64 to
      ' 9.29 (row 2 to 3).
      .set_TextMatrix(1, 1, "12.34") : .set_TextMatrix(2, 1, "599.05") : .set_TextMatrix(3, 1, "599.05")
      .set_TextMatrix(1, 2, "120.64") : .set_TextMatrix(2, 2, "120.64") : .set_TextMatrix(3, 2, "9.29")


      ' The scenario colors fill the sample rows from the bottom up: the last scenario row
      ' (Current) colors sample row 3, and the one above it colors row 2. Row 1 gets the next
      ' color up, clamped at scenario row 1. With two colors (Rows = 3), sample rows 1 and 2 both
      ' get scenario row 1's color.
      If GRD_ScenarioColors.Rows > 1 Then
        TempRow = GRD_ScenarioColors.Rows - 1
        TempColor = GetGridCellColor(GRD_ScenarioColors, TempRow, 1)
        SetGridCellColor(GRD_DataChangeFormat, TempColor, 3, 0, 3, 2)

        If TempRow > 1 Then
          TempRow = TempRow - 1
          TempColor = GetGridCellColor(GRD_ScenarioColors, TempRow, 1)
          SetGridCellColor(GRD_DataChangeFormat, TempColor, 2, 0, 2, 2)

          If TempRow > 1 Then TempRow = TempRow - 1
          TempColor = GetGridCellColor(GRD_ScenarioColors, TempRow, 1)
          SetGridCellColor(GRD_DataChangeFormat, TempColor, 1, 0, 1, 2)
        Else
          ' With only a Current color, rows 1 and 2 fall back to the grid's own back color.
          SetGridCellColor(GRD_DataChangeFormat, GRD_DataChangeFormat.BackColor, 1, 0, 2, 2)
        End If
      Else
        SetGridCellColor(GRD_DataChangeFormat, GRD_DataChangeFormat.BackColor, 1, 0, 3, 2)
      End If

      'DETERMINE THE NEW, CURRENT, AND CHANGED VALUE COLORS
      For J = 1 To 2
        Select Case J
          Case 1 'old
            TempRow = 2
          Case 2 'changed
            TempRow = 3
        End Select

        Select Case CMB_DataChangeType.SelectedIndex
          ' The NONE style leaves the changed cells with only their scenario row color.
          Case DataChangeTypeEnum.datachangetypeNONE
          Case DataChangeTypeEnum.datachangetypeCELLCOLORS
            SetGridCellColor(GRD_DataChangeFormat, TempChangeColor, TempRow, J, TempRow, J)
          Case DataChangeTypeEnum.datachangetypeBORDERS
            .DrawOutlineBorder(TempRow, J, 1)
          Case DataChangeTypeEnum.datachangetypeCELLCOLORSANDBORDERS
            SetGridCellColor(GRD_DataChangeFormat, TempChangeColor, TempRow, J, TempRow, J)
            .DrawOutlineBorder(TempRow, J, 1)
        End Select
      Next J

      .Row = -1
      .Col = -1
      SizeGridGeneric(GRD_DataChangeFormat, 10, 0, False, False)
      .Refresh()
    End With

  End Sub
  ''' <summary>
  ''' The junction type's MD parameters are cleared first, so each parameter left unchecked in
  ''' LST_JctInputs ends up unset. Each checked item is then written by its list Value (the
  ''' parameter ID), not by its position in the list.
  ''' </summary>
  Private Sub TransferJctMDParams(ByRef JctType As Integer)
    Dim Index As Integer
    Dim J As Integer
    Dim TempValue As Boolean

    'transfer over the MD checklistbox to the material data

    If JctType <= 0 Then Exit Sub  'not a valid junction type

    '
    'the master junction type (13) is no longer
    'used and causes more bugs than it solves.

    With LST_JctInputs
      AllJctTypeObj.ClearAllMDParams(JctType)

      For J = 0 To .AFTList.Count - 1
        If .GetItemChecked(J) Then
          Index = LST_JctInputs.AFTList(J).Value
          ' Only checked items reach this line, so TempValue is always True here.
          TempValue = .GetItemChecked(J)
          AllJctTypeObj.SetMDParam(JctType, Index, TempValue, appNumbers.appNumberCurrent, 0)
        End If
      Next J
    End With


  End Sub
  ''' <summary>
  ''' Works the same way as TransferJctMDParams, but for the single general pipe data object: clear
  ''' everything, then set each checked parameter by its Value ID.
  ''' </summary>
  Private Sub TransferPipeMDParams()
    Dim Index As Integer
    Dim J As Integer
    Dim TempValue As Boolean

    'transfer over the MD checklistbox to the material data

    With LST_PipeInputs
      GeneralPipeDataObj.ClearAllMDParams()

      For J = 0 To .AFTList.Count - 1
        If .GetItemChecked(J) Then
          Index = LST_PipeInputs.AFTList(J).Value
          TempValue = .GetItemChecked(J)
          GeneralPipeDataObj.SetMDParam(Index, TempValue, appNumbers.appNumberCurrent, 0)
        End If
      Next J
    End With


  End Sub

  ''' <summary>
  ''' With only the header row present, the first added color becomes "Current". Each later color is
  ''' inserted at row 1 as the next older ancestor: with Rows = 3 it is labeled "Ancestor #2" and
  ''' placed above "Ancestor #1".
  ''' </summary>
  Private Sub BTN_AddColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddColor.Click
    Dim ColorDialogResult As DialogResult
    Dim TempString As String
    Dim TempColor As System.Drawing.Color

    TempColor = System.Drawing.Color.White
    ' Unchecking CHK_DB raises CheckStateChanged if the box was checked, which sets ResetDBFlag.
    CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

    With FORMMDI.CMDialogColor
      ColorDialogResult = .ShowDialog
      If ColorDialogResult = DialogResult.Cancel Then Exit Sub
      TempColor = .Color
    End With

    With GRD_ScenarioColors
      If .Rows = 1 Then
        .AddItem("Current" & vbTab)
      Else
        TempString = "Ancestor #" & ToSTR(.Rows - 1) & vbTab
        .AddItem(TempString, 1)
      End If
      .Row = 1
      .Col = 1

      ' If White is chosen, the cell keeps its default back color, but RowData still records
      ' White.
      If TempColor <> System.Drawing.Color.White Then .CellBackColor = TempColor
      .set_RowData(1, TempColor)
    End With
    SetDataChangeGrid()

    SizeGridGeneric(GRD_ScenarioColors, 10, 0, False, False)

  End Sub

  ''' <summary>
  ''' Discards the edits: the temporary pipe and junction settings are reset with False, and MDPref
  ''' is restored from the copy in SaveMDPrefStructure.
  ''' </summary>
  Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
    AllJctTypeObj.ResetMDToTempSettings(0, False)
    GeneralPipeDataObj.ResetMDToTempSettings(False)
    COMPDATA.MDPref = SaveMDPrefStructure
    Cancelled = True
    ActiveJctType = 0
    Me.Close()

  End Sub


  ''' <summary>
  ''' Reloads the defaults into every part of the form. ActiveJctType is cleared before the junction
  ''' type handler runs again, so that handler starts with no active type.
  ''' </summary>
  Private Sub BTN_AppDefaults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AppDefaults.Click
    Dim saveCursor As System.Windows.Forms.Cursor
    '
    On Error Resume Next
    '

    saveCursor = System.Windows.Forms.Cursor.Current
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    LoadMDDefaults()
    GeneralPipeDataObj.FillMDSelection(LST_PipeInputs)
    ActiveJctType = 0
    CMB_JunctionTypes_SelectedIndexChanged(CMB_JunctionTypes, New System.EventArgs())
    LoadMDFormat()

    With BTN_OK
      If .Visible And .Enabled Then .Focus()
    End With

    System.Windows.Forms.Cursor.Current = saveCursor

  End Sub

  ''' <summary>
  ''' A scenario row must be selected (Row &gt; 0), and TopCoord must not be less than the header
  ''' row height; otherwise the user is told to pick a color and nothing changes.
  ''' </summary>
  Private Sub BTN_ChangeColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeColor.Click
    Dim ColorDialogResult As DialogResult
    Dim TempString As String
    Dim TempColor As System.Drawing.Color

    TempColor = System.Drawing.Color.White
    CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

    With GRD_ScenarioColors
      If (.Row <= 0) Or (TopCoord < .get_RowHeight(0)) Then
        TempString = "No scenario color selected yet. Please click on a color to select it."
        ShowMessage(TempString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        Exit Sub
      End If
    End With

    With FORMMDI.CMDialogColor
      ' The dialog always opens on White rather than the row's current color. Choosing White
      ' changes only RowData, not the visible cell color.
      .Color = TempColor
      .FullOpen = True
      ColorDialogResult = .ShowDialog
      If ColorDialogResult = DialogResult.Cancel Then Exit Sub
      TempColor = .Color
    End With

    With GRD_ScenarioColors
      .Col = 1
      If TempColor <> System.Drawing.Color.White Then .CellBackColor = TempColor
      .set_RowData(.Row, TempColor)
    End With
    SetDataChangeGrid()

  End Sub

  Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
    Call Get_Help(525)
  End Sub

  ''' <summary>
  ''' Transfer_ModelData runs before the temporary settings are reset with True. The flag then marks
  ''' the model as unsaved while keeping existing output.
  ''' </summary>
  Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
    'DESCRIPTION:   handles the formatting of the data
    '
    On Error Resume Next
    '

    Call Transfer_ModelData()

    AllJctTypeObj.ResetMDToTempSettings(0, True)
    GeneralPipeDataObj.ResetMDToTempSettings(True)

    ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput

    ActiveJctType = 0
    Me.Close()

  End Sub

  Private Sub SetupScenarioColorGrid()
    'DESCRIPTION:   set up the color grid

    On Error Resume Next

    With GRD_ScenarioColors
      .Clear()
      ' Setting Rows to 1 leaves only the header row, which LoadMDFormat and BTN_AddColor expect
      ' before they add color rows.
      .Rows = 1
      .Row = 0
      .Col = 0
      .Text = "Scenario" & vbCrLf & "Ancestry"
      .set_FixedAlignment(0, (C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom))
      .set_ColAlignment(0, (C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom))
      .Col = 1
      .Text = "Scenario" & vbCrLf & "Color"
      .set_FixedAlignment(1, (C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom))
    End With
    SizeGridGeneric(GRD_ScenarioColors, 10, 0, False, False)

  End Sub
  ''' <summary>
  ''' The dialog opens on White, and picking White is ignored, so TempChangeColor keeps its previous
  ''' value and the sample grid is not redrawn.
  ''' </summary>
  Private Sub BTN_SelectHighlightColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectHighlightColor.Click
    Dim TempColor As System.Drawing.Color
    Dim ColorDialogResult As DialogResult

    CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

    TempColor = System.Drawing.Color.White

    With FORMMDI.CMDialogColor
      .Color = TempColor
      .FullOpen = True
      ColorDialogResult = .ShowDialog
      If ColorDialogResult = DialogResult.Cancel Then Exit Sub
      TempColor = .Color
    End With

    If TempColor <> System.Drawing.Color.White Then
      TempChangeColor = TempColor
      Call SetDataChangeGrid()
    End If

  End Sub
  ''' <summary>
  ''' Opens SelectSpecialForm limited to junctions (AllowOnlyObjType 1). Its check boxes are preset
  ''' from this form's current selection, and the result is copied back only if the dialog was not
  ''' cancelled.
  ''' </summary>
  Private Sub BTN_SelectSpecialJcts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectSpecialJcts.Click

    Dim SelectForm As SelectSpecialForm

    Dim J As Integer
    Dim Index As Integer
    Dim ValueID As Integer

    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    SelectForm = New SelectSpecialForm

    With SelectForm
      .AllowOnlyObjType = 1

      For J = 0 To .LST_ShowJcts.AFTList.Count - 1
        ValueID = .LST_ShowJcts.AFTList(J).Value
        ' The two lists may order their items differently, so each item is matched by its Value ID
        ' through AFTListGetIndex instead of by its position.
        Index = LST_ShowJcts.AFTListGetIndex(ValueID)

        If LST_ShowJcts.GetSelected(Index) Then
          .LST_ShowJcts.SetItemChecked(J, True)
        Else
          .LST_ShowJcts.SetItemChecked(J, False)
        End If
      Next J
    End With

    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    SelectForm.ShowDialog()
    If FormWasCancelled(SelectForm) Then Exit Sub

    ' The list is hidden while its selections are rewritten one by one and shown again once all
    ' are set.
    LST_ShowJcts.Visible = False

    With SelectForm
      For J = 0 To .LST_ShowJcts.AFTList.Count - 1
        'convert from the number of the value to the index in the junction type
        ValueID = .LST_ShowJcts.AFTList(J).Value
        Index = LST_ShowJcts.AFTListGetIndex(ValueID)
        If .LST_ShowJcts.GetItemChecked(J) Then
          LST_ShowJcts.SetSelected(Index, True)
        Else
          LST_ShowJcts.SetSelected(Index, False)
        End If
      Next J
    End With

    LST_ShowJcts.Visible = True

  End Sub
  ''' <summary>
  ''' Does the same as the junction version, but for pipes (AllowOnlyObjType 2) and the
  ''' LST_ShowPipes lists.
  ''' </summary>
  Private Sub BTN_SelectSpecialPipes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectSpecialPipes.Click

    Dim SelectForm As SelectSpecialForm
    Dim J As Integer
    Dim Index As Integer
    Dim ValueID As Integer

    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    SelectForm = New SelectSpecialForm

    With SelectForm
      .AllowOnlyObjType = 2

      For J = 0 To .LST_ShowPipes.AFTList.Count - 1
        ValueID = .LST_ShowPipes.AFTList(J).Value
        Index = LST_ShowPipes.AFTListGetIndex(ValueID)

        If LST_ShowPipes.GetSelected(Index) Then
          .LST_ShowPipes.SetItemChecked(J, True)
        Else
          .LST_ShowPipes.SetItemChecked(J, False)
        End If
      Next J
    End With

    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    SelectForm.ShowDialog()
    If FormWasCancelled(SelectForm) Then Exit Sub

    LST_ShowPipes.Visible = False

    With SelectForm
      For J = 0 To .LST_ShowPipes.AFTList.Count - 1
        'convert from the number of the value to the index in the pipe list
        ValueID = .LST_ShowPipes.AFTList(J).Value
        Index = LST_ShowPipes.AFTListGetIndex(ValueID)
        If .LST_ShowPipes.GetItemChecked(J) Then
          LST_ShowPipes.SetSelected(Index, True)
        Else
          LST_ShowPipes.SetSelected(Index, False)
        End If
      Next J
    End With

    LST_ShowPipes.Visible = True

  End Sub

  ''' <summary>
  ''' Copies the checked state of each common parameter to every junction type from 1 to 29 that
  ''' IsJctTypeValidForApp accepts. Common parameters are the items up to and including
  ''' JctSpecificStart, and those after JctSpecificEnd; the items in between are type-specific and
  ''' are left alone. Unlike TransferJctMDParams, this writes both True and False, and it does
  ''' nothing unless a junction type is active.
  ''' </summary>
  Private Sub BTN_SetCommon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetCommon.Click
    'for all of the junction types, set all of the common MD parameters
    'to be the same. This is the default condition

    Dim Index As Integer
    Dim TempValue As Boolean
    Dim J As Integer
    Dim JctTypeLoop As Integer

    If ActiveJctType <= 0 Then Exit Sub

    With LST_JctInputs

      For J = 0 To JctSpecificStart
        Index = LST_JctInputs.AFTList(J).Value
        TempValue = .GetItemChecked(J)

        For JctTypeLoop = 1 To 29
          If IsJctTypeValidForApp(JctTypeLoop) Then
            AllJctTypeObj.SetMDParam(JctTypeLoop, Index, TempValue, appNumbers.appNumberCurrent, 0)
          End If
        Next JctTypeLoop
      Next

      For J = JctSpecificEnd + 1 To LST_JctInputs.AFTList.Count - 1
        Index = LST_JctInputs.AFTList(J).Value
        TempValue = .GetItemChecked(J)

        For JctTypeLoop = 1 To 29
          If IsJctTypeValidForApp(JctTypeLoop) Then
            AllJctTypeObj.SetMDParam(JctTypeLoop, Index, TempValue, appNumbers.appNumberCurrent, 0)
          End If
        Next JctTypeLoop
      Next J

    End With

  End Sub
  ''' <summary>
  ''' Any change to the check box, including the unchecking done by the color buttons, sets
  ''' ResetDBFlag.
  ''' </summary>
  Private Sub CHK_DB_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DB.CheckStateChanged
    ResetDBFlag = True
  End Sub

  ''' <summary>
  ''' Enables or disables the controls inside FRM_PipeElevations to match the check box. When the
  ''' box is checked and no option button is selected (Value = -1), it selects the intermediate-only
  ''' option.
  ''' </summary>
  Private Sub CHK_ShowPipeElev_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ShowPipeElev.CheckStateChanged
    Dim Value As Integer

    If CHK_ShowPipeElev.CheckState = System.Windows.Forms.CheckState.Checked Then
      EnableControlsInContainer(Me, FRM_PipeElevations, True, False, True)
      If OPT_ShowPipeElev_IntermediateOnly.Checked Then
        Value = 0
      ElseIf OPT_ShowPipeElev_NonHorizontalOnly.Checked Then
        Value = 1
      ElseIf OPT_ShowPipeElev_All.Checked Then
        Value = 2
      Else
        Value = -1
      End If
      If Value = -1 Then OPT_ShowPipeElev_IntermediateOnly.Checked = True
    Else
      EnableControlsInContainer(Me, FRM_PipeElevations, False, False, True)
    End If
  End Sub

  ''' <summary>
  ''' Redraws the sample grid whenever the change style changes, including when LoadMDFormat sets
  ''' the index in code.
  ''' </summary>
  Private Sub CMB_DataChangeType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_DataChangeType.SelectedIndexChanged
    Call SetDataChangeGrid()
  End Sub

End Class
