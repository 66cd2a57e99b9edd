Imports System.IO

''' <summary>
''' Records a screen area as numbered PNG frames (frame00000.png, frame00001.png …) in the AFTMovie
''' folder under the user's temp folder, which the caller empties before a recording. A timer takes
''' a frame every FrameInterval milliseconds from RecordStart until RecordStop.
''' </summary>
Public Class AFTScreenRecorder

    Private Const FrameInterval As Integer = 100

    Private WithEvents mTimer As New System.Windows.Forms.Timer
    Private mArea As Rectangle
    Private mCaptureCursor As Boolean
    Private mFrame As Integer
    Private mFolder As String

    ''' <summary>
    ''' Starts recording the given area (screen coordinates). With CaptureCursor the mouse pointer
    ''' is drawn into the frames. Returns False when the area is empty or the first frame cannot be
    ''' taken; nothing is then recording.
    ''' </summary>
    Public Function RecordStart(ByVal Area As Rectangle, ByVal CaptureCursor As Boolean) As Boolean
        RecordStop()
        If Area.Width <= 0 OrElse Area.Height <= 0 Then Return False
        mArea = Area
        mCaptureCursor = CaptureCursor
        mFrame = 0
        mFolder = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "AFTMovie")
        Try
            If Not Directory.Exists(mFolder) Then Directory.CreateDirectory(mFolder)
            SaveFrame()
        Catch ex As Exception
            Return False
        End Try
        mTimer.Interval = FrameInterval
        mTimer.Start()
        Return True
    End Function

    ''' <summary>
    ''' Stops taking frames; the frames taken so far stay in the folder.
    ''' </summary>
    Public Sub RecordStop()
        mTimer.Stop()
    End Sub

    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mTimer.Tick
        Try
            SaveFrame()
        Catch ex As Exception
            ' A frame that cannot be taken (screen locked, disk full) ends the recording.
            RecordStop()
        End Try
    End Sub

    Private Sub SaveFrame()
        Using bmp As New Bitmap(mArea.Width, mArea.Height)
            Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
                g.CopyFromScreen(mArea.Location, Point.Empty, mArea.Size)
                If mCaptureCursor Then
                    Dim p As Point = Cursor.Position
                    If mArea.Contains(p) Then Cursors.Default.Draw(g, New Rectangle(p.X - mArea.X, p.Y - mArea.Y, Cursors.Default.Size.Width, Cursors.Default.Size.Height))
                End If
            End Using
            bmp.Save(Path.Combine(mFolder, "frame" & mFrame.ToString("00000") & ".png"), System.Drawing.Imaging.ImageFormat.Png)
        End Using
        mFrame += 1
    End Sub

End Class
