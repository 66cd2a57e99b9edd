Option Strict Off
Option Explicit On

''' <summary>
''' Drawing helpers of the program's own controls: the rounded outline that AFTToolTip's popup
''' draws its body and shadow with.
''' </summary>
Friend Module AFTDrawing

    ''' <summary>
    ''' A closed path around rect with the four corners rounded by the given radii (top-left,
    ''' top-right, bottom-right, bottom-left); a radius of 0 leaves that corner square.
    ''' </summary>
    Friend Function roundedRectangle(ByVal rect As Rectangle, ByVal radiusTopLeft As Integer, ByVal radiusTopRight As Integer, ByVal radiusBottomRight As Integer, ByVal radiusBottomLeft As Integer) As System.Drawing.Drawing2D.GraphicsPath
        Dim path As New System.Drawing.Drawing2D.GraphicsPath()

        If radiusTopLeft > 0 Then
            path.AddArc(rect.Left, rect.Top, 2 * radiusTopLeft, 2 * radiusTopLeft, 180, 90)
        Else
            path.AddLine(rect.Left, rect.Top, rect.Left, rect.Top)
        End If

        If radiusTopRight > 0 Then
            path.AddArc(rect.Right - 2 * radiusTopRight, rect.Top, 2 * radiusTopRight, 2 * radiusTopRight, 270, 90)
        Else
            path.AddLine(rect.Right, rect.Top, rect.Right, rect.Top)
        End If

        If radiusBottomRight > 0 Then
            path.AddArc(rect.Right - 2 * radiusBottomRight, rect.Bottom - 2 * radiusBottomRight, 2 * radiusBottomRight, 2 * radiusBottomRight, 0, 90)
        Else
            path.AddLine(rect.Right, rect.Bottom, rect.Right, rect.Bottom)
        End If

        If radiusBottomLeft > 0 Then
            path.AddArc(rect.Left, rect.Bottom - 2 * radiusBottomLeft, 2 * radiusBottomLeft, 2 * radiusBottomLeft, 90, 90)
        Else
            path.AddLine(rect.Left, rect.Bottom, rect.Left, rect.Bottom)
        End If

        path.CloseFigure()
        Return path
    End Function

End Module
