' Holds the form's tab-page controls as public WithEvents fields, grouped in declaration order by
' tab. Each group starts with a tab page, then a panel, then that tab's own controls. Because the
' fields are WithEvents, any method in the class declared with a Handles clause on one of them
' binds to whichever instance the field holds at the time. Being public, the controls can also be
' read and replaced from outside the form.
Partial Class TankForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' This has no Handles clause, so it runs only if attached with AddHandler, and when it runs it
    ''' does nothing.
    ''' </summary>
    Private Sub TankForm_Enter(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Assigning a new control to a WithEvents field detaches Handles-bound handlers from the old
    ''' instance and attaches them to the new one. Assigning Nothing detaches them entirely.
    ''' </summary>
    Public WithEvents TAB_Status As CodeBase.RENVEVIATabPage
    Public WithEvents _FRM_TabFolder_7 As System.Windows.Forms.Panel
    Public WithEvents LST_Undefined As CodeBase.AFTListBox
    Public WithEvents LBL_Undefined As System.Windows.Forms.Label
    Public WithEvents TAB_Notes As CodeBase.RENVEVIATabPage
    Public WithEvents _FRM_TabFolder_6 As System.Windows.Forms.Panel
    Public WithEvents TXT_Notes As System.Windows.Forms.TextBox
    Public WithEvents BTN_ClearText As System.Windows.Forms.Button
    Public WithEvents TAB_Sizing As CodeBase.RENVEVIATabPage
    Public WithEvents _FRM_TabFolder_5 As System.Windows.Forms.Panel
    Public WithEvents FRM_Sizing As System.Windows.Forms.GroupBox
    Public WithEvents OPT_IncludeCost_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_IncludeCost_CostReportOnly As System.Windows.Forms.RadioButton
    Public WithEvents OPT_IncludeCost_DoNotInclude As System.Windows.Forms.RadioButton
    Public WithEvents BTN_SetJctCost As System.Windows.Forms.Button
    Public WithEvents LST_CostsInfo As CodeBase.AFTListBox
    Public WithEvents LBL_CostDBDesc As System.Windows.Forms.Label
    ''' <summary>
    ''' The design-alert panel and its buttons and checked list are declared among the Sizing tab's
    ''' fields, before the Optional tab's group begins.
    ''' </summary>
    Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
    Public WithEvents BTN_DAAll As System.Windows.Forms.Button
    Public WithEvents BTN_DANone As System.Windows.Forms.Button
    Public WithEvents BTN_DAManager As System.Windows.Forms.Button
    Public WithEvents LST_DesignAlerts As CodeBase.AFTCheckedListBox
    Public WithEvents TAB_Optional As CodeBase.RENVEVIATabPage
    Public WithEvents _FRM_TabFolder_4 As System.Windows.Forms.Panel
    Public WithEvents FRM_Display As System.Windows.Forms.GroupBox
    Public WithEvents CHK_DisplayName As System.Windows.Forms.CheckBox
    Public WithEvents CHK_DisplayNumber As System.Windows.Forms.CheckBox
    Public WithEvents FRM_Design As System.Windows.Forms.GroupBox
    Public WithEvents TXT_DesignFactorJct As System.Windows.Forms.TextBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents FRM_Icon As System.Windows.Forms.GroupBox
    Public WithEvents BTN_ChangeIcon As System.Windows.Forms.Button
    Public WithEvents CMB_IconSize As CodeBase.AFTComboBox
    Public WithEvents CHK_DefaultIconSize As System.Windows.Forms.CheckBox
    Public WithEvents IMG_Icon As System.Windows.Forms.PictureBox
    Public WithEvents LBL_IconSize As System.Windows.Forms.Label
    Public WithEvents TAB_Transient As CodeBase.RENVEVIATabPage
    Public WithEvents _FRM_TabFolder_3 As System.Windows.Forms.Panel
    Public WithEvents FRM_TransientData As System.Windows.Forms.GroupBox
    Public WithEvents OPT_AbsoluteTransient_Relative As System.Windows.Forms.RadioButton
    Public WithEvents OPT_AbsoluteTransient_Absolute As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' This tab control sits inside the Transient tab. Of its pages, only the first transient page
    ''' and its controls are declared here.
    ''' </summary>
    Public WithEvents TAB_TransientData As CodeBase.RENVEVIATabControl
    Public WithEvents TAB_TransientData_FirstTransient As CodeBase.RENVEVIATabPage
    Public WithEvents FRM_TransientTab_FirstTransient As System.Windows.Forms.Panel
    Public WithEvents CHK_RepeatTransient_FirstTransient As System.Windows.Forms.CheckBox
    Public WithEvents BTN_ShowGraph_FirstTransient As System.Windows.Forms.Button
End Class
