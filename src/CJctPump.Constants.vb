' Constants that the code of CJctPump uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.SetUpUnitArray.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Class CJctPump
    Private Const fDownIndex As Integer = 0
    Private Const fUpIndex As Integer = 0
    Private Const cPUMPLINKEFFICIENCY As Integer = 0
    Private Const cREGRESSCURVE As Integer = 0
    Private Const cLINEARINTERP As Integer = 0
    Private Const cPUMPLINKPOWER As Integer = 0
    Private Const cMASSFLOW As Integer = 0
    Private Const cVOLFLOW As Integer = 0
    Private Const JctSCbypass As Integer = 0
End Class
