Imports Northwoods.Go

''' <summary>
''' The workspace's rubber-band selection tool, put in place of the view's own. It selects the
''' objects inside the dragged rectangle as the base tool does; the workspace tests for this type to
''' show the cross cursor while it runs.
''' </summary>
<Serializable()> Public Class AFTRubberBandingTool
    Inherits GoToolRubberBanding

    Public Sub New(v As GoView)
        MyBase.New(v)
    End Sub

End Class
