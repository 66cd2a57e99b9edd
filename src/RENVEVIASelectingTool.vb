' Selection tool for a Northwoods Go view that hands ordinary clicks to the library's normal
' selection but leaves the selection unchanged while Control or Shift is held.
Imports Northwoods.Go

<Serializable()> Public Class RENVEVIASelectingTool
    Inherits GoToolSelecting

    Public Sub New(v As GoView)
        MyBase.New(v)
    End Sub


    Public Overrides Sub Start()

        MyBase.Start()
        Exit Sub

    End Sub

    Public Overrides Sub [Stop]()
        MyBase.Stop()
        Exit Sub
    End Sub

    Public Overrides Sub DoSelect(evt As GoInputEventArgs)
        Dim obj2 As GoObject = Me.View.PickObject(True, False, evt.DocPoint, True)
        If (evt.Control Or evt.Shift) Then

        Else
            MyBase.DoSelect(evt)
            Exit Sub
        End If

    End Sub

End Class
