' Backs the heat exchanger junction form's tube, material and friction inputs, plus a few related
' screen handlers. It loads a stored custom junction into the form, and writes tube and roughness
' entries back into FormJctObj.JHeatExch, where an empty box is stored as 0 or "None". Material,
' size, type and friction database combos cascade through PipeMaterialList: a material fills the
' sizes, a size fills the types, and a database choice fills the friction model and value. Many
' handlers end with ToggleHighlightTwice to refresh the highlighting. Under Option Compare Text,
' literal checks such as "(User Specified)" or "STD" ignore case.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class HexForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinOptimization, JUNCTION.iSpecWinCurveData

    '--------------------------------------------------------------------------------
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
        '--------------------------------------------------------------------------------
        Dim CustJctObj As CCustomJct
        '----------------------------------------------------------------------------
        If EXE_Mode Then On Error Resume Next
        '----------------------------------------------------------------------------

        LoadFlag = True
        ' LoadFlag stays True from here until Load_HexData has run, so code that checks it can
        ' tell a programmatic load from user edits.
        CustJctObj = CustomJctObj(CustomIndex)
        ' The custom object is prepared before any of its data is read, and UnloadCustomData below
        ' releases it only after the raw data set has been built from it.
        CustJctObj.SetUpCustomData(0, "")

        '------------------------------------------------------------------------------
        ' transfer data to junction form objects
        'needed to leave COMMON as this is also called from other windows
        FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
        FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName
        ' Runs after the internals and name are copied, so the optimization data it moves comes
        ' from the custom junction just loaded.
        TransferOptimizationData()

        'load the raw data object
        If CustomJctObj(CustomIndex).IsThereRawData(1) Then

            ' A fresh CRawDataSet is made on every load, so no points from an earlier junction can
            ' carry over into the parsed set.
            TempRawDataObj = Nothing
            TempRawDataObj = New CRawDataSet
            ' pretend is a new data set
            FormJctObj.RawDataFileName = "None"
            ' The raw data is rebuilt as text from item 1 of the custom junction and parsed back
            ' in. The "None" file name and RefKey mark it as having no source file.
            TempRawDataObj.ParseDataSetData(CustomJctObj(CustomIndex)(1).BuildDataSetData(True), 1, True)
            TempRawDataObj.RefKey = "None"

        End If

        CustomJctObj(CustomIndex).UnloadCustomData()

        ' Fills the screen from FormJctObj only after the custom data is unloaded, so the boxes
        ' show what was copied into the form object.
        Load_HexData()
        LoadFlag = False

        ' Refreshes highlighting only when it is on. Per the existing note, this path does not
        ' mark the form dirty.
        If HighlightOn = True Then
            '----------------------------------------------------------------------
            ' special section
            ' 11/29/01  important - do not mark dirty as
            ' it is not intended for user changes
            ' ----------------------------------------------------------------------
            ToggleHighlightTwice()
            ' ----------------------------------------------------------------------
        End If

    End Sub

    '--------------------------------------------------------------------------------
    Private Sub TransferTubeData()
        '--------------------------------------------------------------------------------
        ' purpose: moves data from screen boxes to junction object
        ' important note that various object are part of the user databases;
        ' as noted they are not simply lists
        '--------------------------------------------------------------------------------
        Dim LocalHexObj As CJctHeatExch
        '----------------------------------------------------------------------------
        If EXE_Mode Then On Error Resume Next
        '----------------------------------------------------------------------------
        TransferMSTandFrictionData(FormJctObj.JHeatExch, True)

        ' Runs after TransferMSTandFrictionData, so tube ID, material and roughness are already on
        ' the object before the size and count fields are written.
        LocalHexObj = FormJctObj.JHeatExch

        ' Len of the text works as a truth test here (nonzero means True under Option Strict Off).
        ' Each box below follows the same rule: a blank box stores 0, and a filled box is
        ' converted.
        If Len(TXT_ScaleFactor.Text) Then
            LocalHexObj.ScaleFactor = CSingle(TXT_ScaleFactor.Text, False, False)
        Else
            LocalHexObj.ScaleFactor = 0
        End If
        If Len(TXT_Length.Text) Then
            LocalHexObj.TubeLengthPerPass = CSingle(TXT_Length.Text, False, False)
            ' The length units are stored only with a length. A blank length stores "None" for the
            ' units, whatever the units combo shows.
            LocalHexObj.TubeLengthUnits = (CMB_LengthUnits).Text.Trim
        Else
            LocalHexObj.TubeLengthPerPass = 0
            LocalHexObj.TubeLengthUnits = "None"
        End If
        If Len(TXT_NumTubes.Text) Then
            LocalHexObj.TotalNumTubes = CInteger(TXT_NumTubes.Text, False)
        Else
            LocalHexObj.TotalNumTubes = 0
        End If
        If Len(TXT_NumPasses.Text) Then
            LocalHexObj.NumPasses = CInteger(TXT_NumPasses.Text, False)
        Else
            LocalHexObj.NumPasses = 0
        End If
        If Len(TXT_PctBlocked.Text) Then
            LocalHexObj.PctBlockedTubes = CSingle(TXT_PctBlocked.Text, False, False)
        Else
            LocalHexObj.PctBlockedTubes = 0
        End If
        If Len(TXT_AddLoss.Text) Then
            LocalHexObj.AdditionalLossFactor = CSingle(TXT_AddLoss.Text, False, False)
        Else
            LocalHexObj.AdditionalLossFactor = 0
        End If
        LocalHexObj = Nothing
    End Sub

    '--------------------------------------------------------------------------------
    Private Sub BTN_SetJctCost_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
        '--------------------------------------------------------------------------------
        Dim ANSWER As System.Windows.Forms.DialogResult
        Dim SpecCostForm As CostApplyMgrForm
        '------------------------------------------------------------------------------
        'copy current data into temp junction object (assume element #0)
        If CurrentJctIndex > 0 Then
            ' must reinitialize the temp object or will not properly copy the heat exchanger obj
            JctObj(0) = Nothing
            ' JctObj(0) is rebuilt as a new CJctCommon of the form's junction type before copying,
            ' so the heat exchanger sub-object is created for that type. When CurrentJctIndex is 0
            ' or less, the existing JctObj(0) is used as it is.
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(FormJctObj.JctType)
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If

        '------------------------------------------------------------------------------
        SpecCostForm = New CostApplyMgrForm
        ' The cost dialog works on junction slot 0, the scratch copy made above, not on the form's
        ' own object.
        SpecCostForm.SetupForm(objtypesEnum.objtypeJct, 0)
        ANSWER = SpecCostForm.ShowDialog(Me)
        '------------------------------------------------------------------------------
        If ANSWER = MsgBoxResult.Ok Then
            ' Changes come back into the form only when the dialog returns OK. They use the same
            ' copy mode 9 as the outbound copy, and the cost list is then refilled from the
            ' updated form object.
            FormJctObj.CopyMeFrom(JctObj(0), 9)
            JUNCTION.FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End If
        SpecCostForm.Dispose()

    End Sub

    ''' <summary>
    ''' The secondary stream comes either from a linked junction picked in the combo (checked) or
    ''' from the manual flow rate, specific heat and inlet temperature boxes (unchecked). Each state
    ''' enables one source and disables the other; an indeterminate state changes nothing but the
    ''' highlight.
    ''' </summary>
    Private Sub CHK_HeatTransferSecondary_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles CHK_HeatTransferSecondary.CheckStateChanged
        '----------------------------------------------------------------------------
        Select Case CHK_HeatTransferSecondary.CheckState
            '--------------------------------------------------------------------------
            Case System.Windows.Forms.CheckState.Checked
                '----------------------------------------------------------------------
                With CMB_HeatTransferSecondary
                    .Enabled = True
                    ' no distinctions for secondary or primary flow here
                    If .AFTList.Count = 0 Then
                        ' The junction list is loaded only the first time the box is checked while
                        ' the list is empty, and the form's own junction number is passed in.
                        ' Later toggles keep the earlier list and selection.
                        JUNCTION.LoadJctsIntoCombo(CMB_HeatTransferSecondary, 15, _
                        False, FormJctObj.Number, False, False, True, False)
                        'select first item if there is one
                        If .AFTList.Count > 0 Then .SelectedIndex = 0
                    End If
                End With
                LBL_SecondFlowRate.Enabled = False
                LBL_SecondSpecificHeat.Enabled = False
                LBL_SecondInletTemp.Enabled = False
                LBL_Secondary.Enabled = False
                EnableTextBox(TXT_Thermal_FlowRate, False, True, True)
                EnableTextBox(TXT_Thermal_SpecificHeat, False, True, True)
                EnableTextBox(TXT_Thermal_InletTemperature, False, True, True)
                CMB_ThermalUnits_FlowRate.Enabled = False
                CMB_ThermalUnits_SpecificHeat.Enabled = False
                CMB_ThermalUnits_InletTemperature.Enabled = False
                '----------------------------------------------------------------------
            Case System.Windows.Forms.CheckState.Unchecked
                '----------------------------------------------------------------------
                CMB_HeatTransferSecondary.Enabled = False
                ' Unchecking reverses every enable change made in the checked branch, so the
                ' manual secondary inputs become editable again.
                LBL_SecondFlowRate.Enabled = True
                LBL_SecondSpecificHeat.Enabled = True
                LBL_SecondInletTemp.Enabled = True
                LBL_Secondary.Enabled = True
                EnableTextBox(TXT_Thermal_FlowRate, True, False, False)
                EnableTextBox(TXT_Thermal_SpecificHeat, True, False, False)
                EnableTextBox(TXT_Thermal_InletTemperature, True, False, False)
                CMB_ThermalUnits_FlowRate.Enabled = True
                CMB_ThermalUnits_SpecificHeat.Enabled = True
                CMB_ThermalUnits_InletTemperature.Enabled = True
                '----------------------------------------------------------------------
        End Select
        ToggleHighlightTwice()
    End Sub

    '--------------------------------------------------------------------------------
    Private Sub CMB_BaseAreaType_SelectedIndexChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles CMB_BaseAreaType.SelectedIndexChanged
        '--------------------------------------------------------------------------------
        If EXE_Mode = True Then On Error Resume Next
        '--------------------------------------------------------------------------------

        With CMB_BaseAreaType
            '----------------------------------------------------------------------
            If .SelectedIndex < 0 Then
                ' With no base area type selected, the user area box is cleared and the jump to
                ' TheEndExit still reaches BindEnd, so the bind on the units combo is always
                ' closed.
                CMB_UserBaseAreaUnits.BindStart()
                TXT_UserBaseArea.Text = ""
                GoTo TheEndExit
            End If
            '--------------------------------------------------------------------------
            Select Case CMB_BaseAreaType.AFTListSelectedValue()
                ' Types 0, 1, 4 and 5 take no user value: the area box and units are cleared and
                ' locked.
                Case 0, 1, 4, 5
                    CMB_UserBaseAreaUnits.BindStart()
                    TXT_UserBaseArea.Text = ""
                    CMB_UserBaseAreaUnits.Enabled = False
                    EnableTextBox(TXT_UserBaseArea, False, True, False)
                ' Type 2 takes a user area and loads area units. Type 3 below differs only in
                ' loading diameter units, so a diameter is entered instead.
                Case 2
                    CMB_UserBaseAreaUnits.Enabled = True
                    EnableTextBox(TXT_UserBaseArea, True, True, False)
                    Load_Area_Units(CMB_UserBaseAreaUnits)
                    With TXT_UserBaseArea
                        If .Enabled And .Visible Then .Focus()
                    End With
                Case 3
                    CMB_UserBaseAreaUnits.Enabled = True
                    EnableTextBox(TXT_UserBaseArea, True, True, False)
                    Load_Diameter_Units(CMB_UserBaseAreaUnits)
                    With TXT_UserBaseArea
                        If .Enabled And .Visible Then .Focus()
                    End With
            End Select
TheEndExit:
            CMB_UserBaseAreaUnits.BindEnd()
        End With
        ' Runs for every outcome, including no selection, so the spec window always reflects the
        ' current base area choice.
        SetBaseAreaOnSpecWindow(Me)

        ToggleHighlightTwice()

    End Sub
    '--------------------------------------------------------------------------------
    Private Sub CHK_ElevationSame_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles CHK_ElevationSame.CheckStateChanged
        '--------------------------------------------------------------------------------
        ' purpose: if junction elevation is not the same at inlets and outlets
        ' the TXT_Elevation is needed to specify inlet elevations; so
        ' if CHK_ElevationSame is checked, disable out equal to in
        ' ------------------------------------------------------------------------------
        Select Case CHK_ElevationSame.CheckState
            '--------------------------------------------------------------------------
            Case System.Windows.Forms.CheckState.Checked
                '----------------------------------------------------------------------
                TXT_ElevationOut.Enabled = False
                ' When checked, the outlet box takes the form's cursor and back color and is
                ' emptied, so it looks inactive and stores no outlet elevation.
                TXT_ElevationOut.Cursor = Me.Cursor
                TXT_ElevationOut.BackColor = BackColor
                TXT_ElevationOut.Text = ""
                '----------------------------------------------------------------------
            Case System.Windows.Forms.CheckState.Unchecked
                '----------------------------------------------------------------------
                TXT_ElevationOut.Enabled = True
                TXT_ElevationOut.Cursor = System.Windows.Forms.Cursors.IBeam
                TXT_ElevationOut.BackColor = TXT_Elevation.BackColor
                ' On unchecking, the outlet elevation starts as a copy of the inlet elevation, so
                ' the two still match until the user edits one.
                TXT_ElevationOut.Text = TXT_Elevation.Text
                With TXT_ElevationOut
                    If .Enabled And .Visible Then .Focus()
                End With
                '----------------------------------------------------------------------
        End Select

    End Sub
    '--------------------------------------------------------------------------------
    Private Sub CMB_FrictionDatabase_SelectedIndexChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles CMB_FrictionDatabase.SelectedIndexChanged
        '--------------------------------------------------------------------------------
        Dim MaterialNumber As Integer
        Dim PipeSize As Integer
        Dim PipeType As Integer
        Dim DatabaseRef As Integer
        Dim TempPipeType As CPipeType
        Dim RoughnessValue As Single
        Dim RoughnessUnits As String
        Dim ComboSucces As Boolean

        ' Without a chosen database nothing changes. Material, size and type must also all have
        ' positive values, so "(User Specified)" or an empty combo leaves the friction fields as
        ' they were.
        If CMB_FrictionDatabase.SelectedIndex < 0 Then Exit Sub

        MaterialNumber = CMB_Material.SelectedItem.Value
        PipeSize = CMB_Size.SelectedItem.Value
        PipeType = CMB_Type.SelectedItem.Value
        DatabaseRef = CMB_FrictionDatabase.SelectedItem.Value
        '--------------------------------------------------------------------------
        If MaterialNumber > 0 And PipeSize > 0 And PipeType > 0 Then
            ' Material, size and type values are the 1-based indexes given by Load_User_PipeSizes
            ' and Load_User_PipeTypes, so they index straight into PipeMaterialList.
            TempPipeType = PipeMaterialList(MaterialNumber).PipeSize(PipeSize).PipeType(PipeType)
            '----------------------------------------------------------------------
            'friction factor
            '----------------------------------------------------------------------
            TXT_Friction.Text = ""
            ' The friction type combo is rebuilt with only the database's model for this tube, and
            ' the friction box is locked, so the user cannot pick another model while a database
            ' is in use.
            CMB_FrictionType.BindStart()
            CMB_FrictionType.AFTListAdd(PIPEMod.GetRoughText(TempPipeType.FrictionModel(DatabaseRef)), TempPipeType.FrictionModel(DatabaseRef))
            CMB_FrictionType.BindEnd()
            CMB_FrictionType.SelectedIndex = 0
            EnableTextBox(TXT_Friction, False, False, False)
            ' in case db was not selected in combo go to first one
            If TempPipeType.FrictionModel(DatabaseRef) = 0 Then
                ' Model 0 values go from their stored units to feet, then to the preferred unit in
                ' slot 10. For example, a stored 0.0018 with a to-feet factor of 1 and a from-feet
                ' factor of 12 shows as 0.0216.
                RoughnessValue = TempPipeType.FrictionValue(DatabaseRef) * Convert_To_Feet(TempPipeType.FrictionValueUnits(DatabaseRef)) * Convert_From_Feet(ParameterData.PreferredUnits(10))
                RoughnessUnits = ParameterData.PreferredUnits(10)
                ' When the preferred unit is not yet in the units combo, it is added with value -1
                ' and the selection is tried again, so the shown number always has its matching
                ' unit selected.
                ComboSucces = Change_ComboBox_ListIndex(CMB_FrictionUnits, RoughnessUnits, False, False, False)
                If Not ComboSucces Then
                    CMB_FrictionUnits.AFTListAdd(RoughnessUnits, -1)
                    ComboSucces = Change_ComboBox_ListIndex(CMB_FrictionUnits, RoughnessUnits, False, False, False)
                End If
                TXT_Friction.Text = ToSTR(RoughnessValue)
            ElseIf TempPipeType.FrictionModel(DatabaseRef) = 10 Then
                ' Model 10 follows the same pattern but converts through s2/ft5 and uses the
                ' preferred unit in slot 18.
                RoughnessValue = TempPipeType.FrictionValue(DatabaseRef) * Convert_To_s2_ft5(TempPipeType.FrictionValueUnits(DatabaseRef)) * Convert_From_s2_ft5(ParameterData.PreferredUnits(18))
                RoughnessUnits = ParameterData.PreferredUnits(18)
                ComboSucces = Change_ComboBox_ListIndex(CMB_FrictionUnits, RoughnessUnits, False, False, False)
                If Not ComboSucces Then
                    CMB_FrictionUnits.AFTListAdd(RoughnessUnits, -1)
                    ComboSucces = Change_ComboBox_ListIndex(CMB_FrictionUnits, RoughnessUnits, False, False, False)
                End If
                TXT_Friction.Text = ToSTR(RoughnessValue)
            Else
                ' Other models show the raw stored value with no unit conversion. A value of 0 or
                ' less leaves the box blank.
                If TempPipeType.FrictionValue(DatabaseRef) > 0 Then TXT_Friction.Text = ToSTR(TempPipeType.FrictionValue(DatabaseRef)) Else TXT_Friction.Text = ""
            End If
            TempPipeType = Nothing
            With CMB_FrictionDatabase
                If .Enabled And .Visible Then .Focus()
            End With
        End If

    End Sub

    '--------------------------------------------------------------------------------
    Private Sub TransferMSTandFrictionData(ByRef LocalHexObj As CJctHeatExch, _
                                           Optional ByRef TransferMSTData As Boolean = False)
        '--------------------------------------------------------------------------------
        'purpose: moves data from screen boxes to junction object
        'important note that various object are part of the user databases;
        'as noted they are not simply lists
        ' -------------------------------------------------------------------------------
        '----------------------------------------------------------------------------
        If EXE_Mode = True Then On Error Resume Next
        '----------------------------------------------------------------------------

        With LocalHexObj
            '------------------------------------------------------------------------------
            If TransferMSTData = True Then
                '------------------------------------------------------------------------------
                .TubeID = CSingle(TXT_InnerDiameter.Text, False, False)
                .TubeIDUnits = CMB_InnerDiameterUnits.Text
                '------------------------------------------------------------------------------
                If Len(CMB_Material.Text) And CMB_Material.Text <> "(User Specified)" Then
                    ' "(User Specified)" or a blank material is stored as "None", so only real
                    ' database materials are recorded by name. Size and type follow the same
                    ' blank-to-"None" rule.
                    .TubeMaterial = CMB_Material.Text.Trim
                Else
                    .TubeMaterial = "None"
                End If
                '------------------------------------------------------------------------------
                If Len(CMB_Size.Text) Then
                    .TubeSize = CMB_Size.Text.Trim
                Else
                    .TubeSize = "None"
                End If
                '--------------------------------------------------------------------------
                If Len(CMB_Type.Text) Then
                    .TubeType = CMB_Type.Text.Trim
                Else
                    .TubeType = "None"
                End If
                '------------------------------------------------------------------------------
            End If 'If TransferMSTData = True Then
            '------------------------------------------------------------------------------
            .RoughnessType = CMB_FrictionType.SelectedItem.Value
            ' Roughness is always written, whether or not the tube fields above are transferred.
            .Roughness = CSingle(TXT_Friction.Text, False, False)
            .RoughnessUnits = CMB_FrictionUnits.Text.Trim
            '------------------------------------------------------------------------------
            Select Case .RoughnessType
                '----------------------------------------------------------------------
                Case 0, 10
                    ' Types 0 and 10 keep the selected unit unless the value box is empty. Every
                    ' other type stores "None", since it has no units combo shown.
                    If Len(TXT_Friction.Text) = 0 Then .RoughnessUnits = "None"
                    '-----------------------------------------------------------------------
                Case Else
                    .RoughnessUnits = "None"
            End Select
            '----------------------------------------------------------------------
            If OPT_FrictionDatabase_Database.Checked And IsMSTSelected() Then
                ' The database name is kept only when the database option is chosen and
                ' IsMSTSelected agrees. Otherwise "None" marks a user-entered roughness.
                .RoughnessDB = CMB_FrictionDatabase.Text
            Else
                .RoughnessDB = "None"
            End If
            '----------------------------------------------------------------------
        End With
    End Sub

    ''' <summary>
    ''' Sets which friction inputs are visible for the chosen roughness type. No selection counts as
    ''' type 0. The units combo is rebuilt inside a BindStart/BindEnd pair.
    ''' </summary>
    Private Sub CMB_FrictionType_SelectedIndexChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles CMB_FrictionType.SelectedIndexChanged
        '--------------------------------------------------------------------------------
        Dim RoughType As Integer
        '--------------------------------------------------------------------------------
        If EXE_Mode = True Then On Error Resume Next
        '--------------------------------------------------------------------------------
        If CMB_FrictionType.SelectedIndex < 0 Then
            RoughType = 0
        Else
            RoughType = CMB_FrictionType.SelectedItem.value
        End If
        CMB_FrictionUnits.BindStart()
        Select Case RoughType
            Case 0
                TXT_Friction.Visible = True
                CMB_FrictionUnits.Visible = True
                ' A leftover "0" is cleared so the box shows blank instead of a zero that was
                ' never entered. Types 1, 3 and 4 do the same.
                If TXT_Friction.Text = "0" Then TXT_Friction.Text = ""
                Load_Diameter_Units(CMB_FrictionUnits)
            ' Type 10 uses resistance units instead of the diameter units of type 0. Types 1, 3
            ' and 4 show the value box but hide the units combo.
            Case 10
                TXT_Friction.Visible = True
                CMB_FrictionUnits.Visible = True
                If TXT_Friction.Text = "0" Then TXT_Friction.Text = ""
                Load_Resistance_Units(CMB_FrictionUnits)
            Case 1, 3, 4
                TXT_Friction.Visible = True
                If TXT_Friction.Text = "0" Then TXT_Friction.Text = ""
                CMB_FrictionUnits.Visible = False
            ' Types 2, 5, 6 and 7 take no value, so the box is emptied and hidden.
            ' TransferMSTandFrictionData will then store "None" units for them.
            Case 2, 5, 6, 7
                TXT_Friction.Text = ""
                TXT_Friction.Visible = False
                CMB_FrictionUnits.Visible = False
        End Select
        CMB_FrictionUnits.BindEnd()

        ' Any type not listed above leaves visibility as it was.
        If HighlightOn = True Then ToggleHighlightTwice() 'Make sure that the outlet box is highlighted

        ' Type 2 never takes focus. For 5, 6 and 7 the hidden box fails the Visible test, so they
        ' don't take it either.
        If RoughType <> 2 Then
            With TXT_Friction
                If .Enabled And .Visible Then .Focus()
            End With
        End If

    End Sub

    '--------------------------------------------------------------------------------
    Private Sub CMB_Material_SelectedIndexChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles CMB_Material.SelectedIndexChanged
        '--------------------------------------------------------------------------------
        ' purpose: transfer any heat exchanger specific data to object
        ' since important that mat/pipe/type remain consistent, call change
        ' with the user picking the heat exchanger database index from the list
        '----------------------------------------------------------------------------
        Dim ComboSucces As Boolean
        Dim TempUnits As String
        '----------------------------------------------------------------------------
        If EXE_Mode = True Then On Error Resume Next
        '----------------------------------------------------------------------------
        If CMB_Material.SelectedIndex < 0 Then Exit Sub
        ' "(User Specified)" turns the database path off: size and type are locked, the friction
        ' option is forced to unspecified, and the inner diameter and friction are entered by
        ' hand.
        If CMB_Material.Text = "(User Specified)" Then
            ' user specified tubes selected, don't touch pipe size or types
            ' size types are not active in heat exchanger
            CMB_Size.BindStart()
            CMB_Size.Enabled = False
            CMB_Type.BindStart()
            CMB_Type.Enabled = False
            LBL_Size.Enabled = False
            LBL_Type.Enabled = False

            OPT_FrictionDatabase_Unspecified.Checked = True
            OPT_FrictionDatabase_Database.Enabled = False
            CMB_FrictionDatabase.Enabled = False
            EnableTextBox(TXT_Friction, True, False, False)
            CMB_FrictionUnits.Enabled = True

            EnableTextBox(TXT_InnerDiameter, True, False, False)
            TXT_InnerDiameter.Text = ""
            ' The chosen unit text is saved before Load_Diameter_Units refills the combo, then
            ' selected again, so a reload does not reset the user's units. The friction units use
            ' the same pattern.
            TempUnits = CMB_InnerDiameterUnits.Text
            Load_Diameter_Units(CMB_InnerDiameterUnits)

            ComboSucces = Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, TempUnits, False, False, False)
            TXT_Friction.Text = ""
            TempUnits = CMB_FrictionUnits.Text
            Load_Diameter_Units(CMB_FrictionUnits)

            ComboSucces = Change_ComboBox_ListIndex(CMB_FrictionUnits, TempUnits, False, False, False)
            'load roughness type and units
            Load_Roughness_Text(CMB_FrictionType)
            ' The size and type binds opened at the top of this branch are closed only after the
            ' roughness type list is loaded.
            CMB_Size.BindEnd()
            CMB_Type.BindEnd()

            If HighlightOn = True Then
                '----------------------------------------------------------------------
                ' special section
                ' 11/29/01  important - do not mark dirty as
                ' it is not intended for user changes
                ' ----------------------------------------------------------------------
                ToggleHighlightTwice()
                ' ----------------------------------------------------------------------
            End If
            ' Exits so the database branch below never runs for user-specified tubes.
            Exit Sub
            ' ------------------------------------------------------------------------
        Else
            ' Only size is enabled here. Type stays locked until a size is chosen, because
            ' CMB_Size_SelectedIndexChanged enables it and loads its types.
            OPT_FrictionDatabase_Database.Enabled = True
            CMB_FrictionDatabase.Enabled = True
            LBL_Size.Enabled = True
            CMB_Size.Enabled = True
            LBL_Type.Enabled = False
            CMB_Type.Enabled = False

            'load most recent size and types when loaded junction
            TXT_InnerDiameter.Text = ""
            CMB_InnerDiameterUnits.BindStart()
            ' Order matters: sizes are loaded first, then a size is selected, and the type count
            ' can be checked only after that selection has filled the type list.
            Load_User_PipeSizes()

            Dim NotFoundError As Integer = 0
            If CMB_Size.AFTList.Count > 0 Then
                ' Asks AFTListGetIndex for value 1, which Load_User_PipeSizes gives to the first
                ' size of the material.
                CMB_Size.SelectedIndex = CMB_Size.AFTListGetIndex(1)
            Else
                NotFoundError = -1
            End If
            If CMB_Type.AFTList.Count > 0 Then
                ' Runs the type change handler directly, so the type-dependent fields update even
                ' when setting the size leaves the type selection unchanged.
                CMB_Type_SelectedIndexChanged(CMB_Type, New System.EventArgs())
            Else
                NotFoundError = -1
            End If
            CMB_InnerDiameterUnits.BindEnd()
            If HighlightOn = True Then
                '----------------------------------------------------------------------
                ' special section
                ' 11/29/01  important - do not mark dirty as
                ' it is not intended for user changes
                '----------------------------------------------------------------------
                ToggleHighlightTwice()
                ' ----------------------------------------------------------------------
            End If

            ' NotFoundError is -1 when the material had no sizes or no matching types.
            If NotFoundError = -1 Then
                ' this may happen with a read in file from the field from another computer or user
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Dim ErrorBlder As New System.Text.StringBuilder
                ErrorBlder.AppendLine("Could not find tube material in user database:")
                ErrorBlder.Append(" "c, 4).Append(FormJctObj.JHeatExch.TubeMaterial).Append(", ").Append(FormJctObj.JHeatExch.TubeSize).Append(", ").Append(FormJctObj.JHeatExch.TubeType)
                ' The message names the material, size and type stored on the junction. Material
                ' is then moved to "(User Specified)", which runs this handler again through that
                ' branch.
                ShowMessage(ErrorBlder, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                ' since loading different from listed by holding, but not listed
                ' set material to user interface
                CMB_Material.SelectedIndex = Find_ComboBox_ListIndex(CMB_Material, "(User Specified)", False, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills the size combo from the selected material's entry in PipeMaterialList. Each size's
    ''' 1-based position is its item value, which later handlers use as an index.
    ''' </summary>
    Private Sub Load_User_PipeSizes()
        '--------------------------------------------------------------------------------
        'purpose: Fill the Custom pipe sizes and types list boxes
        '--------------------------------------------------------------------------------
        Dim Material As Integer
        Dim SizeNumber As Integer
        '----------------------------------------------------------------------------
        If EXE_Mode = True Then On Error Resume Next
        '----------------------------------------------------------------------------
        'Set the Lists to empty
        Material = CMB_Material.SelectedItem.value
        ' When Material is 0 or less, nothing is added between BindStart and BindEnd.
        CMB_Size.BindStart()
        If Material > 0 Then
            With PipeMaterialList(Material)
                For SizeNumber = 1 To .NumSizes
                    CMB_Size.AFTListAdd(.PipeSize(SizeNumber).Name, SizeNumber)
                Next SizeNumber
            End With
        End If
        CMB_Size.BindEnd()

    End Sub
    '-----------------------------------------------------------------------------
    Private Sub Load_User_PipeTypes()
        '-----------------------------------------------------------------------------
        'purpose: fills the type list with the current material and size choices
        '-----------------------------------------------------------------------------
        Dim MaterialNumber As Integer
        Dim PipeSize As Integer
        Dim TypeNumber As Integer

        ' Shown whenever the type list ends up empty. This includes when no material or size is
        ' selected, since MaterialNumber and PipeSize then stay 0.
        Const PipeNotFoundMessage As String = _
          "Could not find specified custom pipe material size and type in user data file."
        '----------------------------------------------------------------------------
        If EXE_Mode = True Then On Error Resume Next
        '----------------------------------------------------------------------------
        If CMB_Material.SelectedIndex >= 0 Then MaterialNumber = CMB_Material.SelectedItem.Value
        ' Unselected combos are not read, so their numbers keep their default 0 and the
        ' positive-value check below skips the load.
        If CMB_Size.SelectedIndex >= 0 Then PipeSize = CMB_Size.SelectedItem.Value
        CMB_Type.BindStart()
        If MaterialNumber > 0 And PipeSize > 0 Then
            With PipeMaterialList(MaterialNumber).PipeSize(PipeSize)
                For TypeNumber = 1 To .NumTypes
                    ' Like sizes, each type's value is its 1-based index under
                    ' PipeMaterialList(MaterialNumber).PipeSize(PipeSize).
                    CMB_Type.AFTListAdd(.PipeType(TypeNumber).Name, TypeNumber)
                Next TypeNumber
            End With
        End If
        CMB_Type.BindEnd()
        ' The check runs after BindEnd, so it counts the list as it was just loaded.
        If CMB_Type.AFTList.Count = 0 Then
            ShowMessage(PipeNotFoundMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub


    '--------------------------------------------------------------------------------
    Private Sub CMB_Size_SelectedIndexChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles CMB_Size.SelectedIndexChanged
        '--------------------------------------------------------------------------------
        ' purpose: Handle the user changing the size
        '--------------------------------------------------------------------------------
        Dim UserDataTypeNumber As Integer
        Dim TempTypeText As String
        '----------------------------------------------------------------------------
        If EXE_Mode = True Then On Error Resume Next
        '----------------------------------------------------------------------------
        If CMB_Size.SelectedIndex < 0 Then Exit Sub

        ' Enabled here and not in the material handler, so a type can be chosen only after a size
        ' exists.
        CMB_Type.Enabled = True
        LBL_Type.Enabled = True
        'save the old text for later restore - type generally more persistent
        TempTypeText = CMB_Type.Text

        '--------------------------------------------------------------------------
        CMB_Type.BindStart()
        ' Load_User_PipeTypes opens and closes its own bind, nested inside this outer
        ' BindStart/BindEnd pair.
        Load_User_PipeTypes()
        CMB_Type.BindEnd()
        ' set to exact text match
        CMB_Type.AFTListSetSelectedItem(TempTypeText, True)

        'Restore old pipe type text if can - because number may change
        UserDataTypeNumber = Find_ComboBox_ListIndex(CMB_Type, TempTypeText, False, False)

        ' When the previous type text is not found for "Steel - ANSI", "STD" is tried instead, so
        ' older entries still map to a type.
        If UserDataTypeNumber < 0 And CMB_Material.Text = "Steel - ANSI" Then
            ' is a legacy support for the fact that ANSI was STD prior to
            ' reading in SCHNM, SCH40, etc. types
            UserDataTypeNumber = Find_ComboBox_ListIndex(CMB_Type, "STD", True, False)
        End If

        ' Any remaining miss falls back to the first type, so the selection is set from the
        ' restored text, "STD", or index 0, in that order.
        If UserDataTypeNumber < 0 Then UserDataTypeNumber = 0
        CMB_Type.SelectedItem = CMB_Type.AFTList(UserDataTypeNumber)

    End Sub

End Class
