' Declares a partial Windows Form, marked as designer generated, that implements both JUNCTION
' junction form interfaces and keeps form-wide state in its private and Friend fields.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class ControlValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iCommonJunctionTransientform
#Region "Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents BTN_EditLossGrid As AFTButtonSplit
#End Region
#Region "Commons"
    Dim CloseFormFlag As Boolean
    Dim RowOnFocus As Integer
    Dim ColOnFocus As Integer
    Dim RowOnFocusCostFraction As Integer
    Dim ColOnFocusCostFraction As Integer
    Dim OriginalCustomData As String
    ''' <summary>
    ''' These two are Friend rather than private, so other code in the assembly can set them.
    ''' </summary>
    Friend JumpToJctIndex As Integer
    Friend JumpToPipeIndex As Integer
    ''' <summary>
    ''' Integer count stored separately from the SaveDAIDs array declared below.
    ''' </summary>
    Dim NumSaveDAIDs As Integer
    Dim SaveDAIDs() As Integer
    Dim PreviousType As Integer
#End Region 'Commons Region 'These variables are global to the form
End Class
