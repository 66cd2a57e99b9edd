' Constants that the code of CJctPump uses.
Partial Class CJctPump
    Private Const fDownIndex As Integer = 0
    Private Const fUpIndex As Integer = 0
    ''' <summary>
    ''' Compared with PowerType to choose whether the curve fit or table gives efficiency or power
    ''' directly.
    ''' </summary>
    Private Const cPUMPLINKEFFICIENCY As Integer = 0
    ''' <summary>
    ''' Compared with EffCurveFitType to choose between the polynomial constants and the raw data
    ''' table.
    ''' </summary>
    Private Const cREGRESSCURVE As Integer = 0
    Private Const cLINEARINTERP As Integer = 0
    Private Const cPUMPLINKPOWER As Integer = 0
    ''' <summary>
    ''' Compared with FlowType to choose how flow is converted to lbm/s.
    ''' </summary>
    Private Const cMASSFLOW As Integer = 0
    Private Const cVOLFLOW As Integer = 0
    Private Const JctSCbypass As Integer = 0
End Class
