' Declares the event-bound tabs, grids, buttons, radio options and count label of this user
' control, and fills the optimization button image list with four icons.
Imports AFT
Imports C1.Win.C1FlexGrid

#Disable Warning IDE1006 ' Naming Styles
Partial Friend Class SizingDesignRequirementsUC
#Enable Warning IDE1006 ' Naming Styles
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Because these fields are WithEvents, methods with Handles clauses on them stay attached when
    ''' a new control is assigned to the field.
    ''' </summary>
    Public WithEvents TBS_DesignRequirementType As System.Windows.Forms.TabControl
    Public WithEvents GRD_DesignReqApplication As CodeBase.RENVEVIAGrid
    Public WithEvents BTN_DuplicateDR As System.Windows.Forms.Button
    Public WithEvents BTN_DeleteAllDR As System.Windows.Forms.Button
    Public WithEvents BTN_DeleteDR As System.Windows.Forms.Button
    Public WithEvents BTN_NewDR As System.Windows.Forms.Button
    Public WithEvents GRD_DesignRequirements As CodeBase.RENVEVIAGrid
    Public WithEvents BTN_RenameDR As System.Windows.Forms.Button
    Public WithEvents OPT_DisplayDRApplication_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DisplayDRApplication_Selected As System.Windows.Forms.RadioButton
    Public WithEvents LBL_ShownDRCount As System.Windows.Forms.Label
    Public WithEvents OPT_DisplayDRApplication_CollapseAll As System.Windows.Forms.RadioButton

#Region " Set Button Icons "
    ''' <summary>
    ''' Appends each icon to the end of OptimizationButtonIcons, so its index is the list's prior
    ''' count plus its position here; starting from an empty list, pipe is 0, pump 1, control valve
    ''' 2 and general junction 3. A second call would add all four again at indices 4 to 7.
    ''' </summary>
    Private Sub SetOptButtonIconImages()
        OptimizationButtonIcons.Images.Add(My.Resources.ti_tb_Optimization_PipeParameters)
        OptimizationButtonIcons.Images.Add(My.Resources.ti_tb_Optimization_PumpParameters)
        OptimizationButtonIcons.Images.Add(My.Resources.ti_tb_Optimization_ControlValveParameters)
        OptimizationButtonIcons.Images.Add(My.Resources.ti_tb_Optimization_GeneralJunctionParameters)
    End Sub
#End Region

#Region "OLD Constraint Procedures "
    Private Sub BTN_CreateConstraintSet_Click_DEAD(sender As Object, e As EventArgs)
    End Sub

    Private Sub LoadDesignReqEditInfo(ByRef LocalEnableFlag As Boolean, ByRef LocalTabName As String)
    End Sub
#End Region

End Class
