<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GSCForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As ToolTip
    Public WithEvents BTN_Cancel As Button
    Public WithEvents BTN_Help As Button
    Public WithEvents BTN_OK As Button
    Public WithEvents OPT_DisplayVariables_All As RadioButton
    Public WithEvents OPT_DisplayVariables_Selected As RadioButton
    Public WithEvents BTN_DuplicateVariable As Button
    Public WithEvents BTN_DeleteAllVariables As Button
    Public WithEvents BTN_SelectGridVariable_Invert As Button
    Public WithEvents BTN_SelectGridVariable_None As Button
    Public WithEvents BTN_SelectGridVariable_All As Button
    Public WithEvents BTN_DeleteVariable As Button
    Public WithEvents BTN_NewVariable As Button
    Friend WithEvents mEditGrid As ContextMenuStrip
    Friend WithEvents mVariables As ToolStripMenuItem
    Friend WithEvents mGoals As ToolStripMenuItem
    Friend WithEvents mNumericalControl As ToolStripMenuItem
    Friend WithEvents mAllParameters As ToolStripMenuItem
    Friend WithEvents CHK_UseWeightFactorsOnGoals As CheckBox
    Friend WithEvents FRM_SearchMethod As GroupBox
    Friend WithEvents OPT_BetaUser As RadioButton
    Friend WithEvents OPT_BetaAuto As RadioButton
    Friend WithEvents CMB_VariableEditor As ComboBox
    Friend WithEvents CMB_GoalEditor As ComboBox
    Friend WithEvents BTN_SameAsParent As AFTButtonSplit
    Friend WithEvents BTN_EditScaleGrid As AFTButtonSplit
End Class
