' Extends the partial CJctPump class with one String function that takes no arguments.
Imports System.Drawing.Drawing2D
Imports DevExpress.Sparkline
Imports DevExpress.XtraCharts.Native
Imports DevExpress.XtraPrinting.Native
Imports Northwoods.Go
Imports IDLAYOUTSO

Partial Friend Class CJctPump


    ''' <summary>
    ''' With no assignment or Return statement, Visual Basic gives callers Nothing from this
    ''' function.
    ''' </summary>
    Public Function GetTransientTypeText() As String
    End Function

End Class
