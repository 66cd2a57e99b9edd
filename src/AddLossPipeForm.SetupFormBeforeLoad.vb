Partial Class AddLossPipeForm
    Inherits System.Windows.Forms.Form

    Public WithEvents BTN_UserDefault As System.Windows.Forms.Button
    Public WithEvents BTN_SetAsDefault As System.Windows.Forms.Button
    Public WithEvents CHK_Bend_Darby3K As System.Windows.Forms.CheckBox
    Public WithEvents CHK_Valve_Darby3K As System.Windows.Forms.CheckBox
    Public WithEvents CHK_CheckValve_Darby3K As System.Windows.Forms.CheckBox
    Public WithEvents LBL_LossKd_Bends As System.Windows.Forms.Label
    Public WithEvents LBL_Kd_Bends As System.Windows.Forms.Label
    Public WithEvents LBL_LossKi_Bends As System.Windows.Forms.Label
    Public WithEvents LBL_Ki_Bends As System.Windows.Forms.Label
    Public WithEvents LBL_LossK1_Bends As System.Windows.Forms.Label
    Public WithEvents LBL_K1_Bends As System.Windows.Forms.Label
    Public WithEvents LBL_LossKd_Valves As System.Windows.Forms.Label
    Public WithEvents LBL_Kd_Valves As System.Windows.Forms.Label
    Public WithEvents LBL_LossKi_Valves As System.Windows.Forms.Label
    Public WithEvents LBL_Ki_Valves As System.Windows.Forms.Label
    Public WithEvents LBL_LossK1_Valves As System.Windows.Forms.Label
    Public WithEvents LBL_K1_Valves As System.Windows.Forms.Label
    Public WithEvents LBL_LossKd_CheckValves As System.Windows.Forms.Label
    Public WithEvents LBL_Kd_CheckValves As System.Windows.Forms.Label
    Public WithEvents LBL_LossKi_CheckValves As System.Windows.Forms.Label
    Public WithEvents LBL_Ki_CheckValves As System.Windows.Forms.Label
    Public WithEvents LBL_LossK1_CheckValves As System.Windows.Forms.Label
    Public WithEvents LBL_K1_CheckValves As System.Windows.Forms.Label
    Public WithEvents LBL_PlusDynamicLosses As System.Windows.Forms.Label
    Public WithEvents LBL_TotalKTitle_Summary As System.Windows.Forms.Label

#Region "Private Vars"
    Friend Property Cancelled() As Boolean
        Get
            Return mvarCancelled
        End Get
        Set(ByVal Value As Boolean)
            mvarCancelled = Value
        End Set
    End Property

    Friend Property LossDataString() As String
        Get
            Return mvarLossDataString
        End Get
        Set(ByVal Value As String)
            mvarLossDataString = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Call this only once per form instance: the 3K blocks below shrink frames and move controls
    ''' by a fixed amount each time, so a second call would shrink and shift them again.
    ''' </summary>
    Friend Sub SetupFormBeforeLoad()
        'this sub contains the code that was in the form load event...
        'was moved here to allow alternate loss method code to be used

        LoadFlag = True
        OPT_AreaChangeType_Exp_to_PipeArea.Checked = False
        OPT_AreaChangeType_Cont_to_PipeArea.Checked = False
        OPT_AreaChangeType_Exp_to_LargerArea.Checked = False
        ' The area-change tab opens on an abrupt contraction to a smaller area.
        OPT_AreaChangeType_Cont_to_SmallArea.Checked = True
        OPT_Shape_Abrupt.Checked = True
        OPT_Shape_Conical.Checked = False

        'selects the default sources for bends, valves, and check valves...
        CHK_Bend_Crane.Checked = True
        CHK_Bend_User.Checked = True
        CHK_Bend_Darby3K.Checked = True

        'this is the nominal default source for bends...
        CHK_Bend_Darby3K.Checked = True

        'we must check to see if 3k is visible
        'if it is not,
        '   we hide it/set checkstate to false
        '   move the favorites checkbox up
        '   reduce the size of the source frame...
        If COMPDATA.SystemData.AltLossFactorMethod <> GlobalMod.alternateLossMethodEnum.alternateLossMethod3K Then
            CHK_Bend_Darby3K.Visible = False
            CHK_Bend_Darby3K.Checked = False
            ' Each control below the hidden box moves up by the box's height, and the frame
            ' shrinks by the same amount, so the layout has no gap.
            FRM_Source_Bends.Height -= CHK_Bend_Darby3K.Height
            CHK_ShowFavorites_Bend.Top -= CHK_Bend_Darby3K.Height
        End If

        LBL_K1_Bends.Visible = False
        LBL_Ki_Bends.Visible = False
        LBL_Kd_Bends.Visible = False
        LBL_LossK1_Bends.Visible = False
        LBL_LossKi_Bends.Visible = False
        LBL_LossKd_Bends.Visible = False

        'hides dynamic loss factors for valves
        LBL_K1_Valves.Visible = False
        LBL_Ki_Valves.Visible = False
        LBL_Kd_Valves.Visible = False
        LBL_LossK1_Valves.Visible = False
        LBL_LossKi_Valves.Visible = False
        LBL_LossKd_Valves.Visible = False

        'hides dynamic loss factors for check valves
        LBL_K1_CheckValves.Visible = False
        LBL_Ki_CheckValves.Visible = False
        LBL_Kd_CheckValves.Visible = False
        LBL_LossK1_CheckValves.Visible = False
        LBL_LossKi_CheckValves.Visible = False
        LBL_LossKd_CheckValves.Visible = False

        LBL_PlusDynamicLosses.Visible = False

        'selects the default sources for valves and check valves...
        CHK_Valve_User.Checked = True
        CHK_Valve_Miller.Checked = True
        CHK_Valve_Idelchik.Checked = True
        CHK_Valve_Crane.Checked = True
        CHK_Valve_Darby3K.Checked = True

        'we must check to see if 3k is visible
        'if it is not,
        '   we hide it/set checkstate to false
        '   move the favorites checkbox up
        '   reduce the size of the source frame...
        If COMPDATA.SystemData.AltLossFactorMethod <> GlobalMod.alternateLossMethodEnum.alternateLossMethod3K Then
            CHK_Valve_Darby3K.Visible = False
            CHK_Valve_Darby3K.Checked = False
            FRM_Source_Valves.Height -= CHK_Valve_Darby3K.Height
            ' For valves, the user checkbox, valve type title, combo box and favorites checkbox
            ' all sit below the 3K box, so all of them move up by its height.
            CHK_Valve_User.Top -= CHK_Valve_Darby3K.Height
            LBL_ValveTypeTitle.Top -= CHK_Valve_Darby3K.Height
            CMB_ValveTypes.Top -= CHK_Valve_Darby3K.Height
            CHK_ShowFavorites_Valve.Top -= CHK_Valve_Darby3K.Height
        End If

        CHK_Orifice_Crane.Checked = True
        CHK_Orifice_Idelchik.Checked = True
        CHK_Orifice_Miller.Checked = True
        CHK_Orifice_User.Checked = True
        CHK_Entrance_Crane.Checked = True
        CHK_Entrance_User.Checked = True
        CHK_Other_Idelchik.Checked = True
        CHK_Other_Miller.Checked = True
        CHK_Other_User.Checked = True
        CHK_CheckValve_User.Checked = True
        CHK_CheckValve_Crane.Checked = True
        CHK_CheckValve_Idelchik.Checked = True
        CHK_CheckValve_Miller.Checked = True
        CHK_CheckValve_Darby3K.Checked = True

        'we must check to see if 3k is visible
        'if it is not,
        '   we hide it/set checkstate to false
        '   move the favorites checkbox up
        '   reduce the size of the source frame...
        If COMPDATA.SystemData.AltLossFactorMethod <> GlobalMod.alternateLossMethodEnum.alternateLossMethod3K Then
            CHK_CheckValve_Darby3K.Visible = False
            CHK_CheckValve_Darby3K.Checked = False
            FRM_Source_CheckValves.Height -= CHK_CheckValve_Darby3K.Height
            ' For check valves, the user checkbox and the favorites checkbox sit below the 3K box,
            ' so both move up by its height.
            CHK_CheckValve_User.Top -= CHK_CheckValve_Darby3K.Height
            CHK_ShowFavorites_CheckValve.Top -= CHK_CheckValve_Darby3K.Height
        End If

        CHK_Flange_Other.Checked = True
        CHK_Flange_User.Checked = True

        ' The area-change tab is tagged with the general Special category, but its list entries
        ' use the sub-categories CtoS, EtoPA, CtoPA and EtoLA. The totals are kept under Special.
        TAB_AreaChanges.Tag = CAddLoss.addlossCatEnum.addlossCatSpecial

        TAB_Bends.Tag = CAddLoss.addlossCatEnum.addlossCatElbow
        TAB_Valves.Tag = CAddLoss.addlossCatEnum.addlossCatValve
        TAB_CheckValves.Tag = CAddLoss.addlossCatEnum.addlossCatChkValve
        TAB_Orifices.Tag = CAddLoss.addlossCatEnum.addlossCatOrifice
        TAB_EntranceExits.Tag = CAddLoss.addlossCatEnum.addlossCatEntExit
        TAB_Others.Tag = CAddLoss.addlossCatEnum.addlossCatOther
        TAB_Flanges.Tag = CAddLoss.addlossCatEnum.addlossCatFlange

        ' Each grid carries the same category tag as its tab.
        GRD_AddLoss_Bends.Tag = CAddLoss.addlossCatEnum.addlossCatElbow

        GRD_AddLoss_Valves.Tag = CAddLoss.addlossCatEnum.addlossCatValve
        GRD_AddLoss_CheckValves.Tag = CAddLoss.addlossCatEnum.addlossCatChkValve
        GRD_AddLoss_Orifices.Tag = CAddLoss.addlossCatEnum.addlossCatOrifice
        GRD_AddLoss_EntranceExits.Tag = CAddLoss.addlossCatEnum.addlossCatEntExit

        GRD_AddLoss_Others.Tag = CAddLoss.addlossCatEnum.addlossCatOther
        GRD_AddLoss_Flanges.Tag = CAddLoss.addlossCatEnum.addlossCatFlange

        LoadFlag = False
    End Sub

    Private Sub AddAreaChange()
        'add an area change to the pipe K list
        If GlobalMod.EXE_Mode Then
            ' Errors are ignored only in EXE mode. In any other mode they propagate to the caller.
            On Error Resume Next
        End If
        Dim shape_str As String
        ' The angle and area ratio come straight from the combo box text, for example "Angle=30
        ' deg.".
        If OPT_Shape_Abrupt.Checked = True Then shape_str = "Abrupt" Else shape_str = "Angle=" & CMB_AreaChangeAngle.Text & " deg."
        If OPT_AreaChangeType_Cont_to_SmallArea.Checked = True Then
            ' Each entry has three tab-separated fields: the description, the K text from the
            ' label, and a third field that is always "1", e.g. "Contraction to Smaller Area,
            ' Abrupt, AR=0.5<TAB>0.3<TAB>1".
            LST_PipeLosses.AFTListAdd("Contraction to Smaller Area, " & shape_str & ", AR=" & CMB_AreaChangeAreaRatio.Text & Chr(9) & LBL_LossK_AreaChanges.Text & Chr(9) & "1", CAddLoss.addlossCatEnum.addlossCatSpecial_CtoS)
        ElseIf OPT_AreaChangeType_Exp_to_PipeArea.Checked = True Then
            LST_PipeLosses.AFTListAdd("Expansion to Pipe Area, " & shape_str & ", AR=" & CMB_AreaChangeAreaRatio.Text & Chr(9) & LBL_LossK_AreaChanges.Text & Chr(9) & "1", CAddLoss.addlossCatEnum.addlossCatSpecial_EtoPA)
        ElseIf OPT_AreaChangeType_Cont_to_PipeArea.Checked = True Then
            LST_PipeLosses.AFTListAdd("Contraction to Pipe Area, " & shape_str & ", AR=" & CMB_AreaChangeAreaRatio.Text & Chr(9) & LBL_LossK_AreaChanges.Text & Chr(9) & "1", CAddLoss.addlossCatEnum.addlossCatSpecial_CtoPA)
        ElseIf OPT_AreaChangeType_Exp_to_LargerArea.Checked = True Then
            LST_PipeLosses.AFTListAdd("Expansion to Larger Area, " & shape_str & ", AR=" & CMB_AreaChangeAreaRatio.Text & Chr(9) & LBL_LossK_AreaChanges.Text & Chr(9) & "1", CAddLoss.addlossCatEnum.addlossCatSpecial_EtoLA)
        End If

        'update the k total box for the area changes...
        CalcTotalKInList(LST_PipeLosses, LBL_TotalK_AreaChanges, mvarTotalCatK(CAddLoss.addlossCatEnum.addlossCatSpecial), mvarCatCount(CAddLoss.addlossCatEnum.addlossCatSpecial))
        'remove the highlighted index...
        LST_PipeLosses.SelectedIndex = -1
    End Sub

End Class
