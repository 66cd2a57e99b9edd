' Constants that the code of SystemPropertiesForm_Arrow uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.SetUpUnitArray.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Class SystemPropertiesForm_Arrow
    ' Extension of a model file (without the dot).
    Private Const ARROWEXT As String = "aro"
    Private Const MIN_VALUE As Double = -1.0E+30
End Class
