' Defines the visual pieces of a GoDiagram tree: the links between nodes, small 16-pixel clickable
' icons, and an image object type. The icon classes share one base class. It draws a bitmap at its
' location and turns white while the pointer is over it. The subclasses only add a hand cursor and
' a tooltip.
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Utils
Imports Northwoods.Go


<Serializable()> _
Class DiagramTreeNodeLink
    Inherits Northwoods.Go.GoLink

    Public Sub New()
        ' Links cannot be selected, so clicking one does not select it. When highlighted, a link
        ' is drawn red at width 5.
        Selectable = False
        HighlightPenColor = Color.Red
        HighlightPenWidth = 5
        ToArrow = False
        Me.Orthogonal = True
        Me.Curviness = 100
        Me.Style = GoStrokeStyle.Bezier
        Me.AvoidsNodes = True
    End Sub

    Public Overrides Property Visible() As Boolean
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal value As Boolean)
            MyBase.Visible = value
            ' Keeping Printable in step with Visible means a hidden link is also left out of
            ' printouts.
            Printable = value
        End Set
    End Property

End Class

<Serializable()> _
Class DiagramTreeNodeRealLink
    Inherits Northwoods.Go.GoLink


    Public Overrides ReadOnly Property PickMargin As Single
        Get
            ' A margin of 10 lets the pointer pick this link even when it is slightly off the thin
            ' stroke.
            Return 10
        End Get
    End Property

    Public Sub New()
        MyBase.New()
    End Sub

End Class

Class DiagramTreeNodeImageBase
    Inherits GoRectangle


    Friend WithEvents Background As New GoRectangle
    Friend WithEvents Image As Bitmap

    Public Sub New()
        MyBase.new()
        Width = 16
        Height = 16
        Background.BrushColor = Color.Transparent
        ' With no pen, only the brush colour and the bitmap are painted.
        Pen = Nothing
    End Sub

    Public Overrides sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As Northwoods.Go.GoView)

        MyBase.Paint(g, view)
        If Image IsNot Nothing Then
            ' The bitmap is drawn after the base paint, so it sits over the hover brush. It is
            ' always scaled to 16 by 16, matching the size set in the constructor.
            g.DrawImage(CType(Image, Drawing.Image), Location.X, Location.Y, 16, 16)
        End If

    End Sub

    Public Overrides Function OnEnterLeave(ByVal from As GoObject, ByVal [to] As GoObject, ByVal view As GoView) As Boolean
        If Image Is Nothing Then
            ' Without a bitmap, the white hover highlight is skipped.
            Return MyBase.OnEnterLeave(from, [to], view)
        End If
        If [to] Is Me Then
            BrushColor = Color.White
        Else
            BrushColor = Color.Transparent
        End If
        ' Repainting the views makes the brush change visible at once.
        InvalidateViews()
        Return False
    End Function

End Class

Class DiagramTreeNodeImageExpandCollapseNodes
    Inherits DiagramTreeNodeImageBase

    Public Sub New()
        MyBase.new()
    End Sub

    Public Overrides Function GetCursorName(view As GoView) As String
        ' The hand cursor shows that the icon is clickable.
        Return "Hand"

    End Function

    Public Overrides Function GetToolTip(ByVal view As GoView) As String
        Return "Click to show or hide child nodes."
    End Function

End Class

Class DiagramTreeNodeImageDetail
    Inherits DiagramTreeNodeImageBase

    Public Sub New()
        MyBase.new()
    End Sub

    Public Overrides Function GetCursorName(view As GoView) As String
        Return "Hand"

    End Function

    Public Overrides Function GetToolTip(ByVal view As GoView) As String
        Return "Click to show or hide detail information."
    End Function
End Class

Class DiagramTreeNodeImage
    Inherits Northwoods.Go.GoImage

    Public Sub New()
        MyBase.new()

    End Sub

End Class
