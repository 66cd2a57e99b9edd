Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Drawing.Drawing2D

Partial Module GRAPHICS

    ''' <summary>
    ''' True when the mouse position X, Y (grid client coordinates, as the grid's MouseDown gave
    ''' them) lies on a cell of the grid, not on the empty area beside or below the cells.
    ''' </summary>
    Friend Function GridClickedInValidRegion(ByVal Grid As Object, ByVal X As Integer, ByVal Y As Integer) As Boolean
        If EXE_Mode Then On Error Resume Next
        Dim Hit As Object = Grid.HitTest(New Point(X, Y))
        If Hit Is Nothing Then Return False
        Return Hit.Row >= 0 And Hit.Column >= 0
    End Function

    ''' <summary>
    ''' A copy of SourceImage drawn at NewSize with the given interpolation. KeepAspectRatio fits
    ''' the image inside NewSize, centred, instead of stretching it.
    ''' </summary>
    Friend Function ResizeImage(ByVal SourceImage As Image, ByVal NewSize As Size, ByVal Mode As InterpolationMode, Optional ByVal KeepAspectRatio As Boolean = False) As Image
        If SourceImage Is Nothing Then Return Nothing
        Dim Result As New Bitmap(NewSize.Width, NewSize.Height, Imaging.PixelFormat.Format32bppArgb)
        Dim Target As New Rectangle(0, 0, NewSize.Width, NewSize.Height)
        If KeepAspectRatio And SourceImage.Width > 0 And SourceImage.Height > 0 Then
            Dim Scale As Double = System.Math.Min(NewSize.Width / SourceImage.Width, NewSize.Height / SourceImage.Height)
            Dim W As Integer = CInt(SourceImage.Width * Scale)
            Dim H As Integer = CInt(SourceImage.Height * Scale)
            Target = New Rectangle((NewSize.Width - W) \ 2, (NewSize.Height - H) \ 2, W, H)
        End If
        Using G As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(Result)
            G.InterpolationMode = Mode
            G.DrawImage(SourceImage, Target)
        End Using
        Return Result
    End Function

    ''' <summary>Line width of a pipe on the workspace: its own thickness, or the workspace default when it is -1.</summary>
    Friend Function GetPipeThickness(ByVal Pipe As CPipe) As Integer
        If Pipe.PipeThickness = -1 Then
            GetPipeThickness = WorkspacePref.PipeLineThickness
        Else
            GetPipeThickness = Pipe.PipeThickness
        End If
    End Function

End Module
