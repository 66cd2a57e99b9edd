' This partial class lays out the elbow junction's specification form, loads custom junction data
' into it, handles Cancel, and exposes its controls to shared junction code through the two
' JUNCTION interfaces. ArrangeForm hides or moves controls according to whether automated sizing
' is used, the cost calculation mode and ComplexityLevel. ShowCustomJctEdit leads to
' LoadDataFromCustomObj, which fills FormJctObj from a custom junction and then runs
' TransferOptimizationData and Load_ElbowData while LoadFlag is set. Most interface members hand
' back the form's own controls. A few return a fresh RadioButton or Button, or an empty string,
' instead.
Partial Class ElbowForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinOptimization

    ''' <summary>
    ''' Declaring these controls WithEvents lets Handles clauses bind to them, and making them
    ''' Public lets code outside the form reach them directly.
    ''' </summary>
    Public WithEvents LBL_1K As System.Windows.Forms.Label
    Public WithEvents CMB_AltLossSelections As AFTComboBox
    Public WithEvents OPT_Type_3K As System.Windows.Forms.RadioButton
    Public WithEvents LBL_AlternateLoss As System.Windows.Forms.Label
    Public WithEvents TXT_Loss3 As System.Windows.Forms.TextBox
    Public WithEvents LBL_Loss3 As System.Windows.Forms.Label
    Public WithEvents TXT_Loss2 As System.Windows.Forms.TextBox
    Public WithEvents LBL_Loss2 As System.Windows.Forms.Label
    Public WithEvents BTN_AltLossInfo As System.Windows.Forms.Button
    Public WithEvents OPT_Type_EquivLength As System.Windows.Forms.RadioButton
    Public WithEvents LBL_EquivLengthModified_Units As System.Windows.Forms.Label
    Public WithEvents LBL_EquivLengthTable_Units As System.Windows.Forms.Label
    Public WithEvents LBL_EquivLength_Note As System.Windows.Forms.Label
    Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
    Public WithEvents BTN_DAAll As System.Windows.Forms.Button
    Public WithEvents BTN_DANone As System.Windows.Forms.Button
    Public WithEvents BTN_DAManager As System.Windows.Forms.Button
    Public WithEvents LST_DesignAlerts As AFTCheckedListBox

    ''' <summary>
    ''' Adjusts the form's layout for an elbow. It checks Smooth type and default icon size,
    ''' collapses the elevation frame to one box, hides the equivalent length and alternate loss
    ''' controls, and then applies the sizing, cost and complexity rules. Several positions are
    ''' computed from controls resized just before them, so those steps must stay in order.
    ''' </summary>
    Private Sub ArrangeForm()
        Dim tabResult As Integer
        ' Passes 1 as the maximum row count for the loss multiplier grid. The same grid is
        ' returned by cGRD_LossMultiplier.
        CommonControls.SetGridMaxRows(GRD_LossMultiplier, 1)

        CommonControls.SetFormStyles(Me, 0)

        OPT_Type_Smooth.Checked = True
        CHK_DefaultIconSize.Checked = True

        ' Only one elevation is shown. The outlet box, its label and the same-elevation check are
        ' hidden, the remaining box and units move left to 18 and 85, and the frame shrinks to a
        ' height of 51.
        LBL_ElevationIn.Visible = False
        LBL_ElevationOut.Visible = False
        TXT_ElevationOut.Visible = False
        CHK_ElevationSame.Visible = False
        TXT_Elevation.Left = 18
        CMB_ElevationUnits.Left = 85
        FRM_Elevation.Height = 51

        LBL_EquivLengthTable_Units.Visible = False
        LBL_EquivLengthModified_Units.Visible = False
        LBL_AlternateLoss.Visible = False
        CMB_AltLossSelections.Visible = False
        BTN_AltLossInfo.Visible = False
        OPT_Type_EquivLength.Visible = False
        ' FRM_Angle is placed 5 below FRM_Type's new bottom, so the height must be set first. For
        ' example, if FRM_Type.Top is 10, FRM_Angle.Top becomes 10 + 127 + 5 = 142.
        FRM_Type.Height = 127
        FRM_Angle.Top = FRM_Type.Top + FRM_Type.Height + 5

        ' The ampersand marks the following letter as the group's keyboard mnemonic in Windows
        ' Forms.
        FRM_RestrictedArea.Text = "C&dA (for Sonic Choking - optional)"

        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False

        ' Without automated sizing, full-cost mode turns the sizing tab into a cost report tab.
        ' That tab offers two options, and its frame is 20 shorter. In any other mode the tab is
        ' hidden. Either way the constraint controls are hidden and the cost list is moved and
        ' resized.
        If IsAutomatedSizingUsedAny() = False Then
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
            LST_Constraints.Visible = False
            LBL_Constraints.Visible = False
            BTN_SizingSummary.Visible = False
            BTN_Constraints.Visible = False
            BTN_SelectConstraint_All.Visible = False
            BTN_SelectConstraint_None.Visible = False
            BTN_SelectConstraint_Invert.Visible = False

            ' The description and list each move down 8, the list is set to 212 high, and the
            ' button sits 6 below the list. For example, if the list's top was 40, it becomes 48
            ' and BTN_SetJctCost.Top becomes 48 + 212 + 6 = 266.
            LBL_CostDBDesc.Top = LBL_CostDBDesc.Top + 8
            LST_CostsInfo.Top = LST_CostsInfo.Top + 8
            LST_CostsInfo.Height = 212
            BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 6

            TAB_Curve.Visible = False

        Else
            ' When any automated sizing is in use, the sizing tab is hidden outright.
            TAB_Sizing.TabVisible = False
        End If

        ' Sets one tab stop at 50 in the cost list. The returned value is kept in tabResult.
        tabResult = CommonControls.SetTabStopsInAFTListBox(LST_CostsInfo, {50})

        TAB_Specs.SelectedIndex = 0

        ' At a ComplexityLevel of 100 or more, the design alert and sizing tabs are hidden
        ' whatever the branch above did. Initial temperature is removed, and FRM_InitialPressure
        ' takes FRM_Display's height. FRM_Icon is then placed 7 below that frame's new bottom, so
        ' it must come after the height change.
        If ComplexityLevel >= 100 Then
            TAB_DesignAlerts.TabVisible = False

            TAB_Sizing.TabVisible = False

            LBL_InitialTemperature.Visible = False
            TXT_InitialTemperature.Visible = False
            CMB_InitialTemperatureUnits.Visible = False
            TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
            CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5
            FRM_InitialPressure.Height = FRM_Display.Height
            FRM_Design.Visible = False
            FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7

        End If

    End Sub

    ''' <summary>
    ''' Setting the usage to global edit hides the status tab. No other value shows the tab again,
    ''' so once hidden it stays hidden for this form instance.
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
    ''' Copies the chosen cost option onto the elbow object as OptimizeFlag: do-not-include gives 0,
    ''' report-only gives 2, and all gives 3. If none of the three is checked, the flag keeps its
    ''' earlier value, and 1 is never written here. In EXE_Mode, On Error Resume Next lets a failing
    ''' statement be skipped instead of raising an error.
    ''' </summary>
    Private Sub TransferOptimizationData()
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim ElbowObj As CJctElbow
        ElbowObj = FormJctObj.JElbow
        With ElbowObj
            If OPT_IncludeCost_DoNotInclude.Checked Then
                .OptimizeFlag = 0
            ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
                .OptimizeFlag = 2
            ElseIf OPT_IncludeCost_All.Checked Then
                .OptimizeFlag = 3
            End If
        End With
    End Sub

    ''' <summary>
    ''' Switches the form to view-only. OK is hidden, Cancel becomes Close, and jumping and the
    ''' same-as and custom list choices are disabled. LBL_ReadOnly then takes OK's former position,
    ''' which a hidden button still keeps.
    ''' </summary>
    Private Sub SetupReadOnly()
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

    ''' <summary>
    ''' Fills the form from the custom junction at CustomIndex. SetUpCustomData is called with
    ''' throwaway arguments. The data is then copied into FormJctObj, and a snapshot from
    ''' BuildJctTypeData(True) is kept as OriginalCustomData before the custom name is copied.
    ''' TransferOptimizationData then writes the form's current cost option into the elbow.
    ''' UnloadCustomData pairs with the earlier SetUpCustomData. Load_ElbowData refreshes the
    ''' controls with LoadFlag True, and the flag is cleared afterward.
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If
        LoadFlag = True

        With COMPDATA.CustomJctObj(CustomIndex)
            Dim dummy_LineSize As Integer
            Dim dummy_Text As String = ""
            .SetUpCustomData(dummy_LineSize, dummy_Text)
            FormJctObj.SetInternalToCustomJct(COMPDATA.CustomJctObj(CustomIndex))
            Me.OriginalCustomData = FormJctObj.JElbow.BuildJctTypeData(True)
            FormJctObj.CustomName = COMPDATA.CustomJctObj(CustomIndex).CustomName
            TransferOptimizationData()
            .UnloadCustomData()
        End With
        Call Load_ElbowData()

        LoadFlag = False
        ' When highlighting is on, it is toggled twice, which leaves it on after the reload.
        If HighlightOn = True Then
            Call ToggleHighlightTwice()
        End If
    End Sub

    ''' <summary>
    ''' This is the interface entry point for editing a custom junction. It forwards the index
    ''' unchanged to LoadDataFromCustomObj.
    ''' </summary>
    Friend Sub ShowCustomJctEdit(ByRef CustomIndex As Integer) Implements JUNCTION.iCommonJunctionForm.cShowCustomJctEdit
        If EXE_Mode Then
            On Error Resume Next
        End If
        LoadDataFromCustomObj(CustomIndex)
    End Sub

    ''' <summary>
    ''' Marks the form cancelled, returns DialogResult.Cancel and clears SuppressClearOutput. If
    ''' CurrentJctIndex is above 0, it also restores that junction's design alerts from SaveDAIDs
    ''' and NumSaveDAIDs before closing. At an index of 0 or below, no alerts are restored.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Cancelled = True
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        SuppressClearOutput = False
        If CurrentJctIndex > 0 Then JctObj(CurrentJctIndex).RestoreDesignAlerts(SaveDAIDs, NumSaveDAIDs)
        Me.Close()
    End Sub

#Region "iSpecWinOptimization"
    ''' <summary>
    ''' The members below expose this form's fields and controls to shared junction code. Most
    ''' implement iCommonJunctionForm even though they sit in this region.
    ''' </summary>
    Public Property cJumpToPipeIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cJumpToPipeIndex
        Get
            Return JumpToPipeIndex
        End Get
        Set(ByVal Value As Integer)
            JumpToPipeIndex = Value
        End Set
    End Property
    Public Property cJumpToJctIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cJumpToJctIndex
        Get
            Return JumpToJctIndex
        End Get
        Set(ByVal Value As Integer)
            JumpToJctIndex = Value
        End Set
    End Property
    Public ReadOnly Property cCMB_CustomList() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
        Get
            Return CMB_CustomList
        End Get
    End Property
    Public ReadOnly Property cCMB_Name() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
        Get
            Return CMB_Name
        End Get
    End Property
    Public Property cCurrentJctIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
        Get
            Return CurrentJctIndex
        End Get
        Set(ByVal Value As Integer)
            CurrentJctIndex = Value
        End Set
    End Property
    ''' <summary>
    ''' Goes through the FormUsage property rather than the field, so setting global edit here also
    ''' hides the status tab.
    ''' </summary>
    Public Property cFormUsage() As specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
        Get
            Return FormUsage
        End Get
        Set(ByVal Value As specwinUsageEnum)
            FormUsage = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter always returns an empty string, and the setter discards whatever value it is
    ''' given.
    ''' </summary>
    Public Property cRawDataFileName() As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
        Get
            cRawDataFileName = ""
        End Get
        Set(ByVal value As String)
        End Set
    End Property
    Public ReadOnly Property cTXT_JctNumber() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
        Get
            Return TXT_JctNumber
        End Get
    End Property
    ''' <summary>
    ''' Lets shared code run this form's own SetupFormBeforeLoad through the interface.
    ''' </summary>
    Public Sub cSetupFormBeforeLoad() Implements JUNCTION.iCommonJunctionForm.cSetupFormBeforeLoad
        SetupFormBeforeLoad()
    End Sub

    Public ReadOnly Property cCHK_DefaultIconSize() As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            Return CHK_DefaultIconSize
        End Get
    End Property
    Public ReadOnly Property cCHK_DisplayName() As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
        Get
            Return CHK_DisplayName
        End Get
    End Property
    Public ReadOnly Property cCHK_DisplayNumber() As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
        Get
            Return CHK_DisplayNumber
        End Get
    End Property
    Public ReadOnly Property cCHK_ElevationSame() As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
        Get
            Return CHK_ElevationSame
        End Get
    End Property
    Public ReadOnly Property cCMB_ElevationUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
        Get
            Return CMB_ElevationUnits
        End Get
    End Property
    Public ReadOnly Property cCMB_IconSize() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
        Get
            Return CMB_IconSize
        End Get
    End Property
    Public ReadOnly Property cCMB_InitialPressureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            Return CMB_InitialPressureUnits
        End Get
    End Property
    Public ReadOnly Property cCMB_InitialTemperatureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            Return CMB_InitialTemperatureUnits
        End Get
    End Property
    Public ReadOnly Property cFormJCTObj() As CJctCommon Implements JUNCTION.iCommonJunctionForm.cFormJCTObj
        Get
            Return FormJctObj
        End Get
    End Property
    Public ReadOnly Property cFRM_Icon() As GroupBox Implements JUNCTION.iCommonJunctionForm.cFRM_Icon
        Get
            Return FRM_Icon
        End Get
    End Property
    Public ReadOnly Property cIMG_Icon() As PictureBox Implements JUNCTION.iCommonJunctionForm.cIMG_Icon
        Get
            Return IMG_Icon
        End Get
    End Property
    Public ReadOnly Property cLBL_IconSize() As Label Implements JUNCTION.iCommonJunctionForm.cLBL_IconSize
        Get
            Return LBL_IconSize
        End Get
    End Property
    Public ReadOnly Property cLBL_InitialTemperature() As Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
        Get
            Return LBL_InitialTemperature
        End Get
    End Property
    ''' <summary>
    ''' Although the member is named cTab_Specs, it returns the TAB_Notes page.
    ''' </summary>
    Public ReadOnly Property cTab_Specs() As RENVEVIATabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
            Return TAB_Notes
        End Get
    End Property
    Public ReadOnly Property cTXT_DesignFactorJct() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            Return TXT_DesignFactorJct
        End Get
    End Property
    Public ReadOnly Property cTXT_Elevation() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
        Get
            Return TXT_Elevation
        End Get
    End Property
    Public ReadOnly Property cTXT_ElevationOut() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
        Get
            Return TXT_ElevationOut
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialPressure() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
        Get
            Return TXT_InitialPressure
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialTemperature() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
        Get
            Return TXT_InitialTemperature
        End Get
    End Property
    Public ReadOnly Property cTXT_Notes() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
        Get
            Return TXT_Notes
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressureHead() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            Return OPT_InitialPressure_Head
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressurePressure() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            Return OPT_InitialPressure_Pressure
        End Get
    End Property
    ''' <summary>
    ''' Each call builds a new, unchecked RadioButton that is not on this form, so nothing set on it
    ''' reaches the form. The same holds for the other transient and special condition members
    ''' below.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientIgnore() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            Return New RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientNone() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            Return New RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            Return New RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_None() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            Return New RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_Alt1() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            Return New RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_Alt2() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            Return New RadioButton
        End Get
    End Property
    Public ReadOnly Property cCMB_BaseAreaType() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
        Get
            Return CMB_BaseAreaType
        End Get
    End Property
    Public ReadOnly Property cTXT_UserBaseArea() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
        Get
            Return TXT_UserBaseArea
        End Get
    End Property
    Public ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            Return CMB_UserBaseAreaUnits
        End Get
    End Property
    Public ReadOnly Property cTXT_BaseArea() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
        Get
            Return TXT_BaseArea
        End Get
    End Property
    ''' <summary>
    ''' Implements the matching member of both interfaces. The setter replaces the form's label
    ''' reference rather than changing the existing label.
    ''' </summary>
    Public Property cLBL_ConnectedPipe_Upstream() As Label Implements JUNCTION.iSpecWinOptimization.cLBL_ConnectedPipe_Upstream, JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Upstream
        Get
            Return LBL_ConnectedPipe_Upstream
        End Get
        Set(ByVal value As Label)
            LBL_ConnectedPipe_Upstream = value
        End Set
    End Property

    Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            Return LBL_ConnectedPipe_Downstream
        End Get
    End Property
    ''' <summary>
    ''' Each call returns a new Button that is not part of this form.
    ''' </summary>
    Public ReadOnly Property cBTN_Constants() As Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            Return New Button
        End Get
    End Property
    Public ReadOnly Property cTXT_Loss() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
        Get
            Return TXT_Loss
        End Get
    End Property
    Public ReadOnly Property cLBL_Loss() As Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
        Get
            Return LBL_Loss
        End Get
    End Property
    ''' <summary>
    ''' Returns the grid whose maximum row count ArrangeForm sets to 1.
    ''' </summary>
    Public ReadOnly Property cGRD_LossMultiplier() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinOptimization.cGRD_LossMultiplier
        Get
            Return GRD_LossMultiplier
        End Get
    End Property
    ''' <summary>
    ''' The setter replaces the form's combo box reference with the supplied control.
    ''' </summary>
    Public Property cCMB_MultiplierDiameterUnits() As AFTComboBox Implements JUNCTION.iSpecWinOptimization.cCMB_MultiplierDiameterUnits
        Get
            Return CMB_MultiplierDiameterUnits
        End Get
        Set(ByVal Value As AFTComboBox)
            CMB_MultiplierDiameterUnits = Value
        End Set
    End Property
    ''' <summary>
    ''' As with the other setters here, assigning a label swaps the form's reference and leaves the
    ''' old label unchanged.
    ''' </summary>
    Public Property cLBL_OptionalColor() As Label Implements JUNCTION.iSpecWinOptimization.cLBL_OptionalColor
        Get
            Return LBL_OptionalColor
        End Get
        Set(ByVal value As Label)
            LBL_OptionalColor = value
        End Set
    End Property
#End Region
End Class
