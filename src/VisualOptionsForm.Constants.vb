' Constants that the code of VisualOptionsForm uses.
Partial Class VisualOptionsForm
    ' VB6 AlignmentConstants.vbCenter.
    Private Const vbCenter As Integer = 2
    Private Const PARAMDBCOLORMAPS As Integer = 0
    Private Const TURNONFLAG As Integer = 0
    Private Const DATABASEON As Integer = 0
    Private Const DATABASEOFF As Integer = 0
    ''' <summary>
    ''' VRNTYPE, VRWTYPE and VRJTYPE run 0 to 2 without gaps.
    ''' </summary>
    Private Const VRNTYPE As Integer = 0
    Private Const VRWTYPE As Integer = 1
    Private Const VRJTYPE As Integer = 2
    ''' <summary>
    ''' TRUEVALUE follows VB, where CInt(True) is -1, so these compare directly with converted
    ''' Booleans.
    ''' </summary>
    Private Const TRUEVALUE As Integer = -1
    Private Const FALSEVALUE As Integer = 0
    ''' <summary>
    ''' The AVCM values run 0 to 3 without gaps.
    ''' </summary>
    Private Const AVCMColorPipes As Integer = 0
    Private Const AVCMColorPipeLabels As Integer = 1
    Private Const AVCMDisplayInLegend As Integer = 2
    Private Const AVCMPrintonBW As Integer = 3
End Class
