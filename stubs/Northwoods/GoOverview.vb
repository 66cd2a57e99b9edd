' Stand-in for Northwoods GoDiagram (Northwoods.Go.dll): GoOverview, a small view of another view's
' document (Observed). It shows the observed view's visible area as OverviewRect; dragging that
' rectangle scrolls the observed view.
Option Strict On
Imports System.Drawing
Imports System.Windows.Forms

Namespace Northwoods.Go

    Public Class GoOverview
        Inherits GoView

        Private myObserved As GoView
        Private ReadOnly myRect As New GoRectangle()
        Private myDragging As Boolean
        Private myDragOffset As SizeF

        Public Sub New()
            AllowSelect = False
            AllowMove = False
            AllowResize = False
            AllowLink = False
            AllowInsert = False
            AllowCopy = False
            AllowEdit = False
            myRect.Selectable = False
            myRect.Brush = Nothing
            myRect.Pen = New Pen(Color.Magenta, 0)
            Layers.Top.Add(myRect)
        End Sub

        ''' <summary>The view whose document is shown and whose visible area OverviewRect marks.</summary>
        Public Property Observed As GoView
            Get
                Return myObserved
            End Get
            Set(ByVal value As GoView)
                If value Is myObserved Then Return
                If myObserved IsNot Nothing Then
                    RemoveHandler myObserved.ViewportChanged, AddressOf ObservedChanged
                    RemoveHandler myObserved.SizeChanged, AddressOf ObservedChanged
                End If
                myObserved = value
                If value IsNot Nothing Then
                    Document = value.Document
                    AddHandler value.ViewportChanged, AddressOf ObservedChanged
                    AddHandler value.SizeChanged, AddressOf ObservedChanged
                    If Not Layers.Top.Contains(myRect) Then Layers.Top.Add(myRect)
                End If
                UpdateRect()
            End Set
        End Property

        ''' <summary>
        ''' OverviewRect is a plain GoRectangle in this stub, whereas in GoDiagram it is a
        ''' GoOverviewRectangle.
        ''' </summary>
        Public ReadOnly Property OverviewRect As GoRectangle
            Get
                Return myRect
            End Get
        End Property

        Private Sub ObservedChanged(ByVal sender As Object, ByVal e As EventArgs)
            If myObserved IsNot Nothing AndAlso myObserved.Document IsNot Document Then Document = myObserved.Document
            UpdateRect()
        End Sub

        Private Sub UpdateRect()
            If myObserved Is Nothing Then Return
            myRect.Bounds = myObserved.DocExtent
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal evt As MouseEventArgs)
            Dim p As PointF = ConvertViewToDoc(evt.Location)
            If myObserved IsNot Nothing AndAlso evt.Button = MouseButtons.Left AndAlso myRect.Width > 0 AndAlso myRect.Bounds.Contains(p) Then
                myDragging = True
                myDragOffset = New SizeF(p.X - myRect.Left, p.Y - myRect.Top)
            End If
            MyBase.OnMouseDown(evt)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            If myDragging Then
                Dim p As PointF = ConvertViewToDoc(e.Location)
                myObserved.DocPosition = New PointF(p.X - myDragOffset.Width, p.Y - myDragOffset.Height)
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal evt As MouseEventArgs)
            myDragging = False
            MyBase.OnMouseUp(evt)
        End Sub
    End Class

End Namespace
