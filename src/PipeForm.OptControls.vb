Option Strict Off
Option Explicit On

' Sizing-tab control states of the pipe form that its own code calls, like the sibling
' junction forms' optimize handlers (ControlValveForm, PumpForm) and this form's link handlers.
Partial Friend Class PipeForm

    ''' <summary>
    ''' Enforces the look of the sizing tab for the optimize choice: the linking controls are
    ''' enabled only while Optimize is selected (as in ControlValveForm and PumpForm). While
    ''' optimizing, the pipe lists and the size range list follow the selected link option as
    ''' this form's link handlers set them; otherwise they are all disabled.
    ''' </summary>
    Private Sub SetOptControls()
        Dim Optimize As Boolean = OPT_Optimize_Optimize.Checked

        FRM_Linking.Enabled = Optimize

        If Not Optimize Then
            CMB_LinkToPipe.Enabled = False
            CMB_LinkDependentToPipe.Enabled = False
            LBL_SizeRange.Enabled = False
            LST_SizeRanges.Enabled = False
        ElseIf OPT_Linking_LinkToPipe.Checked Then
            CMB_LinkToPipe.Enabled = True
            CMB_LinkDependentToPipe.Enabled = False
            LBL_SizeRange.Enabled = False
            LST_SizeRanges.Enabled = False
        ElseIf OPT_Linking_DependentDesignCase.Checked Then
            CMB_LinkToPipe.Enabled = False
            CMB_LinkDependentToPipe.Enabled = True
            LBL_SizeRange.Enabled = False
            LST_SizeRanges.Enabled = False
        Else
            CMB_LinkToPipe.Enabled = False
            CMB_LinkDependentToPipe.Enabled = False
            LBL_SizeRange.Enabled = True
            LST_SizeRanges.Enabled = True
        End If
    End Sub

End Class
