Imports Northwoods.Go

''' <summary>
''' Pan mode of a diagram view: while the tool is the view's tool, dragging with the left button
''' moves the view over the document. The tool stays current after each drag; the caller ends pan
''' mode by stopping it and restoring the default tool.
''' </summary>
Public Class AFTPan
    Inherits GoTool

    Private mDragging As Boolean
    Private mOriginView As Point
    Private mOriginDoc As PointF

    Public Sub New(ByVal v As GoView)
        MyBase.New(v)
    End Sub

    Public Overrides Sub Start()
        MyBase.Start()
        mDragging = False
        View.Cursor = Cursors.Hand
    End Sub

    Public Overrides Sub [Stop]()
        mDragging = False
        View.Cursor = View.DefaultCursor
        MyBase.Stop()
    End Sub

    Public Overrides Sub DoMouseDown()
        If (Control.MouseButtons And MouseButtons.Left) <> MouseButtons.Left Then Return
        mDragging = True
        mOriginView = View.LastInput.ViewPoint
        mOriginDoc = View.DocPosition
        View.Cursor = Cursors.SizeAll
    End Sub

    ''' <summary>
    ''' The document point that was under the mouse at the press stays under the mouse.
    ''' </summary>
    Public Overrides Sub DoMouseMove()
        If Not mDragging Then Return
        Dim p As Point = View.LastInput.ViewPoint
        Dim scale As Single = If(View.DocScale > 0, View.DocScale, 1.0!)
        View.DocPosition = New PointF(mOriginDoc.X - (p.X - mOriginView.X) / scale, mOriginDoc.Y - (p.Y - mOriginView.Y) / scale)
    End Sub

    ''' <summary>
    ''' Ends the drag; the tool stays the view's tool.
    ''' </summary>
    Public Overrides Sub DoMouseUp()
        If mDragging Then DoMouseMove()
        mDragging = False
        View.Cursor = Cursors.Hand
    End Sub

End Class
