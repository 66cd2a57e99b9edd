Option Explicit On

Imports Northwoods.Go
Imports Northwoods.Go.Draw
Imports Northwoods.Go.Layout

''' <summary>
''' Panning tool for the diagram view. Starting it switches the view's cursor to panGrab before the
''' base Start runs.
''' </summary>
<Serializable()> Public Class DiagramTreePanTool
    Inherits GoTool
    Private Origin As System.Drawing.PointF
    Private panDefault As Cursor
    Private panGrab As Cursor

    Public Sub New(ByVal view As GoView)
        MyBase.New(view)
    End Sub

    ''' <summary>
    ''' Called when this tool begins an action.
    ''' </summary>
    Public Overrides Sub Start()
        View.Cursor = panGrab
        MyBase.Start()
    End Sub

    ''' <summary>
    ''' Called whenever this tool stops an action.
    ''' </summary>
    Public Overrides Sub [Stop]()

    End Sub

End Class
