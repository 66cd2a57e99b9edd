' Maps a flow-unit code to imperial or metric; Option Compare Text makes these string comparisons
' ignore case.
Option Compare Text

Partial Friend Class WorkspaceForm
    Inherits System.Windows.Forms.Form

#Region "Methods: Methods to set unit type"

    ''' <summary>
    ''' Any code outside the five listed falls through to Metric, so "gpm" gives Imperial while
    ''' "LPS" gives Metric.
    ''' </summary>
    Public Function EPA_GetUnitType(units As String) As EPA_UnitType
        ' crude: based on current input unit types
        If (units = "CFS" Or units = "GPM" Or units = "MGD" Or units = "IMGD" Or units = "AFD") Then
            ' imperial
            Return EPA_UnitType.Imperial
        Else
            ' metric
            Return EPA_UnitType.Metric
        End If
    End Function

#End Region

End Class
