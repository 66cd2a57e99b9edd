' Helpers that enable or query a Bar through its bar control, and that dock a toolbar inside a
' standalone dock control.
Imports DevExpress.XtraBars

Module RENVEVIABarModule

    Friend Sub RENVEVIABarEnable(tb As Bar, enabled As Boolean)
        Dim c As Control
        c = tb.GetBarControl
        ' GetBarControl can return Nothing before the bar has a control; enabling is then skipped
        ' and the query reports False.
        If c Is Nothing Then Return
        c.Enabled = enabled
    End Sub

    Friend Function RENVEVIABarEnabled(tb As Bar) As Boolean
        Dim c As Control
        c = tb.GetBarControl
        If c Is Nothing Then Return False
        Return c.Enabled
    End Function

    Friend Sub AddToolBar(barDockControlTop As StandaloneBarDockControl, toolbar As Bar)
        toolbar.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Standalone
        toolbar.StandaloneBarDockControl = barDockControlTop
        toolbar.Visible = True
        barDockControlTop.Height = 30
    End Sub

End Module
