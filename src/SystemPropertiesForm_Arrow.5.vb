' Drives the fluid-database side of the system-properties dialog. Each database option handler
' clears the project fluid tree, reloads or hides the available list and sets control visibility.
' Node clicks enable buttons and load TXT_Alias, whose Tag holds the fluid name, so
' TXT_Alias_TextChanged can write edits back through SetAliasName into the parallel 1-based arrays
' CPFluidName and CPFluidNameAlias, counted by NumFluidAlias. AddNewAlias and RemoveAlias grow and
' shrink those arrays. Option Compare Text makes every "=" on strings here case-insensitive, so
' "Air" matches "air".
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraCharts
Imports C1.Win.C1FlexGrid
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports System.Data.SqlClient


Partial Friend Class SystemPropertiesForm_Arrow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Double-click goes through the Add button handler only while Add is enabled, so any state
    ''' that disables Add also blocks adding by double-click.
    ''' </summary>
    Private Sub LVW_AvailableFluids_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LVW_AvailableFluids.DoubleClick
        If BTN_Add.Enabled Then BTN_Add_Click(BTN_Add, New System.EventArgs())
    End Sub

    Private Sub LVW_AvailableFluids_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LVW_AvailableFluids.MouseDown
        With LVW_AvailableFluids
            ' The click logic runs only when an item is already selected, so it never sees an
            ' empty selection.
            If .SelectedItems.Count = 0 Then Exit Sub
            LVW_AvailableFluids_ClickEvent(LVW_AvailableFluids, New System.EventArgs())
        End With

    End Sub

    Private Sub SSTab_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab.SelectedPageChanged
        ' Static, so the value survives between calls; -1 marks the first call, when both tab
        ' folders are disabled before the new one is enabled.
        Static PreviousTab As Integer = -1
        Select Case PreviousTab
            Case -1
                _FRM_TabFolder_0.Enabled = False
                _FRM_TabFolder_1.Enabled = False
            Case 0
                _FRM_TabFolder_0.Enabled = False
            Case 1
                _FRM_TabFolder_1.Enabled = False

        End Select

        ' Trace: the first switch to tab 1 disables both folders, enables folder 1 and stores 1; a
        ' later switch to tab 0 disables folder 1 and enables folder 0. Only indices 0 and 1 have
        ' folders, so any other index leaves both disabled.
        Select Case SSTab.SelectedIndex
            Case 0
                _FRM_TabFolder_0.Enabled = True
            Case 1
                _FRM_TabFolder_1.Enabled = True
        End Select
        PreviousTab = SSTab.SelectedIndex
    End Sub

    Sub TVW_ProjectFluids_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVW_ProjectFluids.NodeMouseClick

        ' Under ASME the single fixed node can never be removed; elsewhere only top-level nodes
        ' can, because RemoveFluid deletes a node's children together with it.
        If OPT_Database_ASME.Checked Then
            BTN_Remove.Enabled = False
        Else
            If eventArgs.Node.Parent Is Nothing Then
                BTN_Remove.Enabled = True
            Else
                BTN_Remove.Enabled = False
            End If
        End If


        'do not allow addition of mixture fluids into Chempak or ASME database
        If OPT_Database_RENVEVIAStandard.Checked Then
            BTN_AddToDatabase.Enabled = True
        Else
            BTN_AddToDatabase.Enabled = False
        End If

        ' A fluid type of 1 from SysPropFluidType, looked up by the node's Tag, is the only case
        ' in which the mixture can be edited.
        If SysPropFluidType(CStr(eventArgs.Node.Tag)) = 1 Then
            BTN_EditMixture.Enabled = True
        Else
            BTN_EditMixture.Enabled = False
        End If

        ' String.IndexOf is case-sensitive and is not affected by Option Compare Text, so only the
        ' exact lowercase "(mixture)" text turns alias editing off.
        If eventArgs.Node.Text.IndexOf("(mixture)") = -1 Then
            TXT_Alias.Enabled = True
            LBL_Alias.Enabled = True
            BTN_ResetAlias.Enabled = True

            ' Tag must be set before Text, because assigning Text raises TextChanged, which passes
            ' this Tag to SetAliasName as the fluid name.
            TXT_Alias.Tag = RemoveEndParentheticalString(eventArgs.Node.Text) 'fluid name
            TXT_Alias.Text = GetAliasName(CStr(TXT_Alias.Tag))
        Else
            TXT_Alias.Enabled = False
            LBL_Alias.Enabled = False
            BTN_ResetAlias.Enabled = False

            ' Clearing Text also raises TextChanged, but SetAliasName ignores an empty alias, so
            ' no stored alias is overwritten.
            TXT_Alias.Tag = ""
            TXT_Alias.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Returns True for an empty name or "None", and otherwise only when the name equals the text
    ''' of a top-level node; the comparison ignores case.
    ''' </summary>
    Private Function FluidAvailable(ByRef Fluidname As String) As Boolean

        'only add fluid to TVW_ProjectFluids if fluid is not already in it

        Dim Node As TreeNode
        Dim temp As String

        If (String.IsNullOrEmpty(Fluidname) Or Fluidname = "None") Then
            FluidAvailable = True
        Else
            FluidAvailable = False
            If Not EmptyString(Fluidname) And TVW_ProjectFluids.Nodes.Count > 0 Then
                For Each Node In TVW_ProjectFluids.Nodes
                    'need to compare actual database fluid name
                    If OPT_Database_Chempak.Checked Then
                        ' Both branches read Node.Text, so the selected database does not change
                        ' what is compared.
                        temp = Node.Text
                    Else
                        temp = Node.Text
                    End If
                    If Fluidname = temp And Node.Parent Is Nothing Then FluidAvailable = True : Exit For
                Next Node
            End If
        End If

    End Function

    ''' <summary>
    ''' Matches by name against top-level nodes only. For mixture nodes (type 1) the trailing
    ''' parenthetical is stripped from the node text before comparing.
    ''' </summary>
    Function FluidAlreadyInProject(ByRef Fluidname As String) As Boolean

        'Tries to find the fluid searching by name, used to preen duplicates from the list
        Dim Node As TreeNode
        Dim temp As String

        FluidAlreadyInProject = False

        For Each Node In TVW_ProjectFluids.Nodes
            'need to compare actual database fluid name
            If Node.Parent Is Nothing Then
                If SysPropFluidType(CStr(Node.Tag)) = 1 Then
                    temp = RemoveEndParentheticalString(CStr(Node.Text))
                Else
                    temp = CStr(Node.Text)
                End If
                If temp = Fluidname Then FluidAlreadyInProject = True : Exit For
            End If
        Next Node


    End Function
    ''' <summary>
    ''' Tries "New Mixture 1", "New Mixture 2" and so on, and returns the first name not already in
    ''' the project. For example, if 1 and 2 exist it returns "New Mixture 3".
    ''' </summary>
    Private Function GetNewMixtureDefaultName() As String
        Dim i As Integer
        Dim fluidStart As String
        Dim fluidNum As String

        fluidStart = "New Mixture "
        i = 1
        Do While FluidAlreadyInProject(fluidStart & i)
            i = i + 1
        Loop
        GetNewMixtureDefaultName = fluidStart & i
    End Function
    ''' <summary>
    ''' Prepares a CreateMixtureForm. It sets a default unique name, fills its available list from
    ''' the database that matches the checked option, and labels the fraction column and label for
    ''' the mass or mole basis.
    ''' </summary>
    Private Sub SetupMixtureForm(ByVal frm As CreateMixtureForm)
        Dim ListMode As FluidFormClass.Database_List_Modes

        ' If no database option is checked, ListMode keeps the enum's zero value.
        If OPT_Database_RENVEVIAStandard.Checked Then
            ListMode = FluidFormClass.Database_List_Modes.AFT_STANDARD_MIXTURE
        ElseIf OPT_Database_ASME.Checked Then
            ListMode = FluidFormClass.Database_List_Modes.ASME_DATABASE
        ElseIf OPT_Database_Chempak.Checked Then
            ListMode = FluidFormClass.Database_List_Modes.Chempak_DATABASE
        ElseIf OPT_Database_RefProp.Checked Then
            ListMode = FluidFormClass.Database_List_Modes.RefProp_DATABASE
        End If

        With frm
            .TXT_NewMixtureName.Text = GetNewMixtureDefaultName()
            LoadFluidsIntoList(ListMode, frm.LVW_AvailableFluids, False)

            ' If neither fraction basis is checked, the grid header and label keep their existing
            ' text.
            If OPT_MixtureFraction_Mass.Checked = True Then
                .GRD_Data.set_TextMatrix(FluidFormClass.GridRows.FluidRow, FluidFormClass.GridCols.MixtureFractionCol, "Mass" & vbCrLf & "Fraction (%)")
                .LBL_Fraction.Text = "Mass &Fraction:"
            ElseIf OPT_MixtureFraction_Mole.Checked = True Then
                .GRD_Data.set_TextMatrix(FluidFormClass.GridRows.FluidRow, FluidFormClass.GridCols.MixtureFractionCol, "Mole" & vbCrLf & "Fraction (%)")
                .LBL_Fraction.Text = "Mole &Fraction:"
            End If
        End With
    End Sub

    ''' <summary>
    ''' Precondition: a node must be selected, because SelectedNode is dereferenced without a check.
    ''' </summary>
    Public Sub RemoveFluid()

        Dim i As Integer
        Dim found As Boolean

        With TVW_ProjectFluids
            found = False

            'all children are to be deleted after the parent
            Do While .SelectedNode.Nodes.Count
                RemoveAlias(.SelectedNode.LastNode.Text) 'remove the last node so must use "last"
                .Nodes.Remove(.SelectedNode.LastNode)
            Loop 'remove the parent node

            RemoveAlias(.SelectedNode.Text)

            TXT_Alias.Text = "" '  need to refresh this othewise wrong alias can be added if delete selected and add back same fluid

            .Nodes.Remove(.SelectedNode)


            ' Once the tree is empty, no node is left to remove or edit, so those buttons are
            ' disabled.
            If .Nodes.Count = 0 Then
                BTN_Remove.Enabled = False
                BTN_EditMixture.Enabled = False
            End If
        End With

        ' With the standard database the project fluid list is reset to none, whichever node was
        ' removed.
        If OPT_Database_RENVEVIAStandard.Checked Then
            'reset AFT fluidlist
            SystemData.NumberOfProjectFluids = 0
            SystemData.ProjectFluid(1).FluidName = "None"
        End If
    End Sub

    ''' <summary>
    ''' Fills the equation-of-state and enthalpy combos with only the models that ProjectFluid(1)
    ''' has data for, then selects the models currently stored in SystemData.
    ''' </summary>
    Private Sub LoadArrowFluidCombos()

        Dim CheckComboCaption As Boolean
        Dim TempStr As String
        'Load the Equation of State and Enthalpy combo boxes and set to the current selections
        If UBound(SystemData.ProjectFluid) = 0 Then Exit Sub

        With CMB_EquationOfState
            .BindStart()
            TempStr = FLUID.GetStateModelText(StateModelEnum.StateModelZConstant)
            ' Z-constant and ideal gas are offered whenever their text is non-empty. Redlich-Kwong
            ' and three-parameter also need both PcUnits and TcUnits, and the table model needs a
            ' positive first density pressure point.
            If Not String.IsNullOrEmpty(TempStr) Then .AFTListAdd(TempStr, StateModelEnum.StateModelZConstant)
            TempStr = FLUID.GetStateModelText(StateModelEnum.StateModelIdealGas)
            If Not String.IsNullOrEmpty(TempStr) Then .AFTListAdd(TempStr, StateModelEnum.StateModelIdealGas)
            If UnitsExist(SystemData.ProjectFluid(1).PcUnits) And UnitsExist(SystemData.ProjectFluid(1).TcUnits) Then
                TempStr = FLUID.GetStateModelText(StateModelEnum.StateModelRedlichKwong)
                If Not String.IsNullOrEmpty(TempStr) Then .AFTListAdd(TempStr, StateModelEnum.StateModelRedlichKwong)
                TempStr = FLUID.GetStateModelText(StateModelEnum.StateModelThreeParameter)
                If Not String.IsNullOrEmpty(TempStr) Then .AFTListAdd(TempStr, StateModelEnum.StateModelThreeParameter)
            End If
            If SystemData.ProjectFluid(1).DensityPressurePoint(1) > 0 Then
                TempStr = FLUID.GetStateModelText(StateModelEnum.StateModelTable)
                If Not String.IsNullOrEmpty(TempStr) Then .AFTListAdd(TempStr, StateModelEnum.StateModelTable)
            End If
            .BindEnd()
        End With

        ' combo list box
        'the combo box index is not equal to the state model index. Therefore, a search for the listbox index using the stateModelIndex must occur
        With CMB_EnthalpyModel
            .BindStart()
            ' "Steam Library" is offered only the steam-table enthalpy model.
            If SystemData.ProjectFluid(1).FluidName = "Steam Library" Then
                .AFTListAdd(FLUID.GetEnthalpyModelText(EnthalpyModelEnum.EnthalpyModelSteamTables), EnthalpyModelEnum.EnthalpyModelSteamTables)
            Else
                'check to make sure that all required parameters are there to run gaseous state model before allowing gaseous state enthalpy
                If SystemData.ProjectFluid(1).RefEnthalpy > MIN_VALUE Then
                    .AFTListAdd(FLUID.GetEnthalpyModelText(EnthalpyModelEnum.EnthalpyModelReference), EnthalpyModelEnum.EnthalpyModelReference)
                    ' The generalized model is offered only alongside the reference model, and it
                    ' also needs a nonzero acentric factor and both PcUnits and TcUnits.
                    If SystemData.ProjectFluid(1).AcentricFactor <> 0 And UnitsExist(SystemData.ProjectFluid(1).PcUnits) And UnitsExist(SystemData.ProjectFluid(1).TcUnits) Then
                        .AFTListAdd(FLUID.GetEnthalpyModelText(EnthalpyModelEnum.EnthalpyModelGeneralized), EnthalpyModelEnum.EnthalpyModelGeneralized)
                    End If
                End If
                ' The table model depends only on a positive first enthalpy pressure point,
                ' independent of the reference-enthalpy check.
                If SystemData.ProjectFluid(1).EnthalpyTablePressurePoint(1) > 0 Then
                    .AFTListAdd(FLUID.GetEnthalpyModelText(EnthalpyModelEnum.EnthalpyModelTable), EnthalpyModelEnum.EnthalpyModelTable)
                End If
            End If
            .BindEnd()
        End With

        With CMB_EquationOfState
            ' Selection is by display text, so if the stored model was not added to the list it
            ' cannot be selected.
            CheckComboCaption = Change_ComboBox_ListIndex(CMB_EquationOfState, FLUID.GetStateModelText(SystemData.StateModel), False, False, False)
        End With

        With CMB_EnthalpyModel
            CheckComboCaption = Change_ComboBox_ListIndex(CMB_EnthalpyModel, FLUID.GetEnthalpyModelText(SystemData.EnthalpyModel), False, False, False)
        End With


    End Sub


    ''' <summary>
    ''' Appends an entry at index NumFluidAlias + 1, and the alias starts equal to the name. For
    ''' example, a count of 2 becomes 3 and both arrays are resized to 0..3, with index 0 unused.
    ''' </summary>
    Sub AddNewAlias(ByRef Fluidname As String)

        NumFluidAlias = NumFluidAlias + 1
        ' ReDim Preserve also works on arrays that RemoveAlias has erased, so adding after the
        ' last removal starts a fresh array.
        ReDim Preserve CPFluidName(NumFluidAlias)
        ReDim Preserve CPFluidNameAlias(NumFluidAlias)
        CPFluidName(NumFluidAlias) = Fluidname
        CPFluidNameAlias(NumFluidAlias) = CPFluidName(NumFluidAlias)

    End Sub

    ''' <summary>
    ''' Removes by swapping the last entry into the matched slot, so order is not kept. For example,
    ''' removing A from [A, B, C] leaves [C, B].
    ''' </summary>
    Private Sub RemoveAlias(ByRef FullFluidName As String)

        Dim FluidFound As Boolean
        Dim i As Integer

        FluidFound = False
        ' With a count of 0 the loop does not run and nothing is removed. The match is against the
        ' full text as given, with no parenthetical stripped.
        For i = 1 To NumFluidAlias
            If CPFluidName(i) = FullFluidName Then
                FluidFound = True
                Exit For
            End If
        Next i

        ' Without a match, i would end at NumFluidAlias + 1, which is why the flag is checked
        ' instead of i.
        If FluidFound = False Then Exit Sub
        CPFluidName(i) = CPFluidName(NumFluidAlias)
        CPFluidNameAlias(i) = CPFluidNameAlias(NumFluidAlias)
        NumFluidAlias = NumFluidAlias - 1
        If NumFluidAlias > 0 Then
            ReDim Preserve CPFluidName(NumFluidAlias)
            ReDim Preserve CPFluidNameAlias(NumFluidAlias)
        Else
            ' Erase rather than a zero-length ReDim, since index 0 is never used.
            Erase CPFluidName
            Erase CPFluidNameAlias
        End If


    End Sub
    ''' <summary>
    ''' Runs on every keystroke and on every programmatic change of Text, so the stored alias
    ''' follows the box continuously.
    ''' </summary>
    Private Sub TXT_Alias_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Alias.TextChanged
        'as user mod the alias name, keep a list of current alias names

        SetAliasName(CStr(TXT_Alias.Tag), TXT_Alias.Text)

    End Sub
    ''' <summary>
    ''' Does nothing for the standard database. Otherwise it strips the trailing parenthetical,
    ''' finds the matching CPFluidName entry and stores the new alias only if it is non-empty, so
    ''' clearing the box keeps the previous alias.
    ''' </summary>
    Private Sub SetAliasName(ByRef FullFluidName As String, ByRef NewAliasName As String)
        Dim i As Integer
        Dim cpName As String
        Dim fluidFound As Boolean

        If OPT_Database_RENVEVIAStandard.Checked Then Exit Sub

        cpName = RemoveEndParentheticalString(FullFluidName)
        'determine if the fluid if a Chempak fluid
        fluidFound = False
        For i = 1 To NumFluidAlias
            If CPFluidName(i) = cpName Then
                fluidFound = True
                Exit For
            End If
        Next i

        If fluidFound = False Then Exit Sub
        If (Not String.IsNullOrEmpty(NewAliasName)) Then CPFluidNameAlias(i) = NewAliasName

    End Sub
    Private Sub LoadUnits()

        Load_PressureAbsolute_Units(CMB_AtmosphericPressureUnits)
        Load_PressureAbsolute_Units(CMB_STPPressureUnits)
        Load_Temperature_Units(CMB_STPTemperatureUnits)

    End Sub
    ''' <summary>
    ''' Only demo types 1 and 3 check the list; every other type returns False. The trimmed text is
    ''' compared case-insensitively, and SetupDemoChempakFluids must have filled DemoChempakFluids
    ''' first.
    ''' </summary>
    Function IsChempakDemoFluid(ByRef FluidText As String) As Boolean
        Dim i As Integer

        IsChempakDemoFluid = False
        If DemoType = 1 Or DemoType = 3 Then
            For i = 1 To 6
                If FluidText.Trim = DemoChempakFluids(i) Then
                    IsChempakDemoFluid = True
                    Exit For
                End If
            Next i
        End If

    End Function
    Private Sub SetupDemoChempakFluids()

        ' Indices 1 to 6 are used, matching the fixed loops in IsChempakDemoFluid and
        ' DemoChempakFluidList.
        ReDim DemoChempakFluids(6)
        DemoChempakFluids(1) = "air"
        DemoChempakFluids(2) = "helium"
        DemoChempakFluids(3) = "hydrogen"
        DemoChempakFluids(4) = "nitrogen"
        DemoChempakFluids(5) = "oxygen"
        DemoChempakFluids(6) = "steam"
    End Sub
    ''' <summary>
    ''' Builds one line per demo fluid, each a tab, the name and CRLF, for example vbTab &amp; "air"
    ''' &amp; vbCrLf.
    ''' </summary>
    Function DemoChempakFluidList() As String
        Dim TempStr As String
        Dim i As Integer

        TempStr = ""
        For i = 1 To 6
            TempStr = TempStr & vbTab & DemoChempakFluids(i) & vbCrLf
        Next i
        DemoChempakFluidList = TempStr

    End Function
    Private Sub OPT_Database_AFTStandard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Database_RENVEVIAStandard.CheckedChanged
        ' Errors are skipped only when EXE_Mode is True. The handler fires on both check and
        ' uncheck, and the next line stops the uncheck case.
        If EXE_Mode = True Then On Error Resume Next
        If Not OPT_Database_RENVEVIAStandard.Checked Then Exit Sub
        BTN_Add.Enabled = True
        BTN_Remove.Enabled = False
        BTN_EditMixture.Enabled = False
        BTN_LoadFromFile.Enabled = False
        BTN_AddToDatabase.Enabled = False

        LVW_AvailableFluids.Visible = True
        BTN_CreateMixture.Visible = True
        BTN_Add.Visible = True
        BTN_Search.Visible = False
        ' Switching database always discards the fluids already in the project tree.
        TVW_ProjectFluids.Nodes.Clear()

        LoadFluidsIntoList(FluidFormClass.Database_List_Modes.AFT_STANDARD_MIXTURE, LVW_AvailableFluids, False)

        ' The accuracy and mixture-fraction frames are disabled for this database.
        EnableControlsInContainer(Me, Me.FRM_PropertyAccuracy, False, False, True)
        EnableControlsInContainer(Me, Me.FRM_SonicAccuracy, False, False, True)
        EnableControlsInContainer(Me, Me.FRM_MixFractionBasis, False, False, True)

        LBL_EqnofState.Visible = True
        CMB_EquationOfState.Visible = True
        LBL_EnthalpyModel.Visible = True
        CMB_EnthalpyModel.Visible = True
        LBL_Z.Visible = True
        TXT_Z.Visible = True
        BTN_EditFluids.Enabled = True
        BTN_AddToDatabase.Enabled = False
        LBL_Alias.Visible = False
        TXT_Alias.Visible = False
        BTN_ResetAlias.Visible = False
        TXT_Alias.Text = ""
        BTN_CreateMixture.Enabled = False
        ' Called last, so the combos are built from the current SystemData after the list reload.
        LoadArrowFluidCombos()

    End Sub

    ''' <summary>
    ''' Sets up the ASME mode: one fixed steam node, with the available list and the Add and Create
    ''' Mixture buttons hidden, so no other fluid can be added.
    ''' </summary>
    Private Sub OPT_Database_ASME_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Database_ASME.CheckedChanged
        Dim tNode As TreeNode

        If EXE_Mode = True Then On Error Resume Next
        If Not OPT_Database_ASME.Checked Then Exit Sub
        BTN_Add.Enabled = True
        BTN_Remove.Enabled = False
        BTN_EditMixture.Enabled = False
        BTN_LoadFromFile.Enabled = False
        BTN_AddToDatabase.Enabled = False
        LVW_AvailableFluids.Visible = True
        BTN_CreateMixture.Visible = True
        BTN_Add.Visible = True
        BTN_Search.Visible = False
        TVW_ProjectFluids.Nodes.Clear()


        ' The tree gets its single node, keyed "n1", immediately after being cleared.
        tNode = AddNodeToTreeView(TVW_ProjectFluids, "", "n1", "ASME '97 Steam", -1, Nothing)

        ' Hidden here after being made visible above, so the final state is hidden.
        LVW_AvailableFluids.Visible = False
        EnableControlsInContainer(Me, Me.FRM_PropertyAccuracy, False, False, True)
        EnableControlsInContainer(Me, Me.FRM_SonicAccuracy, False, False, True)
        EnableControlsInContainer(Me, Me.FRM_MixFractionBasis, False, False, True)

        LBL_EqnofState.Visible = False
        CMB_EquationOfState.Visible = False
        LBL_EnthalpyModel.Visible = False
        CMB_EnthalpyModel.Visible = False
        LBL_Z.Visible = False
        TXT_Z.Visible = False
        BTN_EditFluids.Enabled = False
        BTN_AddToDatabase.Enabled = False
        LBL_Alias.Visible = True
        TXT_Alias.Visible = True
        BTN_ResetAlias.Visible = True
        TXT_Alias.Text = ""
        BTN_CreateMixture.Visible = False
        BTN_Add.Visible = False

    End Sub

    ''' <summary>
    ''' Unlike the standard and ASME handlers in this file, this one enables the accuracy and
    ''' mixture-fraction frames. Debug lines are written only when GeneralDebugFlag is
    ''' gendebugCPLoad.
    ''' </summary>
    Private Sub OPT_Database_Chempak_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Database_Chempak.CheckedChanged
        If EXE_Mode = True Then On Error Resume Next
        If Not OPT_Database_Chempak.Checked Then Exit Sub

        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then
            WriteDebugLineToFile("CP option clicked", 0, "", 1, 0, False)
        End If

        BTN_Add.Enabled = True
        BTN_Remove.Enabled = False
        BTN_EditMixture.Enabled = False
        BTN_LoadFromFile.Enabled = False
        BTN_AddToDatabase.Enabled = False

        LVW_AvailableFluids.Visible = True
        BTN_CreateMixture.Visible = True
        BTN_Add.Visible = True
        BTN_Search.Visible = False

        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then
            WriteDebugLineToFile("Calling from LoadFluidsIntoList", 0, "", 1, 0, False)
        End If
        TVW_ProjectFluids.Nodes.Clear()

        LoadFluidsIntoList(FluidFormClass.Database_List_Modes.Chempak_DATABASE, LVW_AvailableFluids, False)

        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then
            WriteDebugLineToFile("Back from LoadFluidsIntoList", 0, "", 1, 0, False)
        End If
        EnableControlsInContainer(Me, Me.FRM_PropertyAccuracy, True, False, True)
        EnableControlsInContainer(Me, Me.FRM_SonicAccuracy, True, False, True)
        EnableControlsInContainer(Me, Me.FRM_MixFractionBasis, True, False, True)

        LBL_EqnofState.Visible = False
        CMB_EquationOfState.Visible = False
        LBL_EnthalpyModel.Visible = False
        CMB_EnthalpyModel.Visible = False
        LBL_Z.Visible = False
        TXT_Z.Visible = False
        BTN_EditFluids.Enabled = False
        BTN_AddToDatabase.Enabled = False
        LBL_Alias.Visible = True
        TXT_Alias.Visible = True
        BTN_ResetAlias.Visible = True
        TXT_Alias.Text = ""
        ' Overrides the earlier hiding, so Search ends up visible only in this mode.
        BTN_Search.Visible = True

    End Sub

    ''' <summary>
    ''' Neither this handler nor the next tests Checked, so each runs on uncheck too. This one
    ''' clears and disables the user ratio box and enables the gamma accuracy frame.
    ''' </summary>
    Private Sub OPT_SpecificHeatRatioSource_Database_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SpecificHeatRatioSource_Database.CheckedChanged

        LBL_SpecificHeatRatio.Enabled = False
        TXT_SpecificHeatRatio.Text = ""
        EnableTextBox(TXT_SpecificHeatRatio, False, False, False)
        EnableControlsInContainer(Me, FRM_GammaAccuracy, True, False, True)

    End Sub

    Private Sub OPT_SpecificHeatRatioSource_User_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SpecificHeatRatioSource_User.CheckedChanged
        LBL_SpecificHeatRatio.Enabled = True
        EnableTextBox(TXT_SpecificHeatRatio, True, False, False)
        EnableControlsInContainer(Me, FRM_GammaAccuracy, False, False, True)
        ' Focus moves to the ratio box only when LoadFlag is off and the box can take focus.
        If Not LoadFlag Then
            With TXT_SpecificHeatRatio
                If .Visible And .Enabled Then .Focus()
            End With
        End If
    End Sub
    ''' <summary>
    ''' Only the label and comment text change between the gravitational and rotational modes.
    ''' </summary>
    Private Sub OPT_AccerelerationType_Gravitational_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AccerelerationType_Gravitational.CheckedChanged
        LBL_Gravity.Text = "&Gravitational Acceleration (g's):"
        LBL_AccelerationComment.Text = "With the gravitational acceleration option, all junction elevations are vertical with respect to the direction of the gravity force."
    End Sub

    Private Sub OPT_AccerelerationType_Rotational_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AccerelerationType_Rotational.CheckedChanged
        LBL_Gravity.Text = "&Rotation Rate (rpm):"
        LBL_AccelerationComment.Text = "With the rotational option, all junction elevations are the radial distance with respect to the rotation centerline, and gravity effects are ignored."
    End Sub
    ''' <summary>
    ''' Resets the current scenario's fluid data, pressure-drop data or all state variables to the
    ''' parent's, then rebuilds the tree through Load_SystemData.
    ''' </summary>
    Private Sub cmData_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmData.ItemClicked

        Me.Cursor = Cursors.WaitCursor
        Select Case e.ClickedItem.Name
            Case mFluidData.Name
                ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSysPropsSameAsParent_Arrow(StateVariablesEnum.eFluid)
                Exit Select

            Case mSystemData.Name
                ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSysPropsSameAsParent_Arrow(StateVariablesEnum.ePressureDrop)
                Exit Select

            Case mAllData.Name
                ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSysPropsSameAsParent_Arrow(StateVariablesEnum.eAllStateVariables)
                Exit Select

            ' An unrecognized item changes nothing, but the tree is still cleared and reloaded.
            Case Else

        End Select

        ' The tree is cleared first so that Load_SystemData fills it from the reset data rather
        ' than appending to the old nodes.
        TVW_ProjectFluids.Nodes.Clear()
        Load_SystemData()

        Me.Cursor = Cursors.Default
        With BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With
    End Sub

End Class
