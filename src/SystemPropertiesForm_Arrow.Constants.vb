' Constants that the code of SystemPropertiesForm_Arrow uses.
Partial Class SystemPropertiesForm_Arrow
    ' Extension of a model file (without the dot).
    Private Const ARROWEXT As String = "aro"
    Private Const MIN_VALUE As Double = -1.0E+30
End Class
