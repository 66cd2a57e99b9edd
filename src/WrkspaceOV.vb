' Drives an overview map of the workspace diagram and keeps its zoom scale, a zoom track bar and
' the main workspace's zoom text in step. Scrolling the track bar or turning the mouse wheel
' changes DiagramMap.DocScale, and each of these changes is written back to the track bar as a
' whole percentage. Releasing the mouse over the map refreshes the workspace diagram and shows
' that diagram's scale. A separate overview subclass bounds the scale the map accepts.
Partial Friend Class WrkspaceOV

    Public Sub OVSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramMap.MouseUp

        FORMWorkspace.DiagramWS.Refresh()
        ' The workspace scale is shown rounded to a whole percent. For example, a DocScale of
        ' 0.754 gives "75%".
        FORMMenus.TB_ZOOMWS.Text = CStr(CInt(FORMWorkspace.DiagramWS.DocScale * 100)) & "%"

    End Sub

    Private Sub WrkspaceOV_BackColorChanged(sender As System.Object, e As System.EventArgs) Handles Me.BackColorChanged
        ' Both hover colours follow the MDI light colour rather than this form's own new
        ' BackColor.
        RenveviaPanel1.GradientButtonHoverDark = FORMMDI.MDIBackColorLight
        RenveviaPanel1.GradientButtonHoverLight = FORMMDI.MDIBackColorLight

        RenveviaTrackBar1.BackColor = FORMMDI.MDIBackColorLight

        btnZoomToFit.BackColor = FORMMDI.MDIBackColorLight
    End Sub

    Private Sub WrkspaceOV_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        SetFonts(Me)

        RenveviaTrackBar1.ColorElapsedInner = System.Drawing.SystemColors.ControlDark
        RenveviaTrackBar1.ColorElapsedOuter = System.Drawing.SystemColors.ControlDark

        ' The resource image is turned into the window icon through a native icon handle.
        Dim BM As New System.Drawing.Bitmap(My.Resources.aft16_Window_Details)
        Icon = System.Drawing.Icon.FromHandle(BM.GetHicon)

    End Sub

    Private Sub btnZoomToFit_Click(sender As System.Object, e As System.EventArgs) Handles btnZoomToFit.Click
        ZoomToFit()
    End Sub

    Friend Sub ZoomToFit()
        Try
            Dim intValue As Integer
            Dim intCount As Integer
            intCount = 0
            ' The body runs twice, once for intCount 0 and once for 1. DoEvents lets pending
            ' messages be handled before the second fit. Any exception ends the loop and is
            ' discarded.
            Do
                DiagramMap.RescaleToFit()

                ' The track bar mirrors the scale as a percentage. For example, 0.42 becomes 42.
                intValue = CInt(DiagramMap.DocScale * 100)
                RenveviaTrackBar1.Value = intValue

                System.Windows.Forms.Application.DoEvents()
                intCount = intCount + 1
            Loop While intCount <= 1
        Catch tException As Exception
        End Try
    End Sub

    Private Sub TrackBarZoom_Scroll(sender As System.Object, e As System.EventArgs) Handles RenveviaTrackBar1.Scroll
        ' A value of 1 is treated as a request to fit. Any other value maps to value/100, so 150
        ' gives a scale of 1.5.
        If RenveviaTrackBar1.Value = 1 Then
            ZoomToFit()
        Else
            DiagramMap.DocScale = 0.01 * RenveviaTrackBar1.Value
        End If
    End Sub

    Private Sub WrkspaceOV_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        ' The negative offsets and the +2 sizes make the group control extend one pixel past
        ' Panel1 on every side.
        GroupControl1.Top = -1
        GroupControl1.Left = -1
        GroupControl1.Width = Panel1.Width + 2
        GroupControl1.Height = Panel1.Height + 2
    End Sub

    Private Sub DiagramMap_MouseWheel(sender As Object, e As MouseEventArgs) Handles DiagramMap.MouseWheel
        ' Wheel zoom applies only while no mouse button is held.
        If e.Button = Windows.Forms.MouseButtons.None Then
            Dim GetView As Northwoods.Go.GoView = DiagramMap
            Dim ev As Northwoods.Go.GoInputEventArgs = GetView.LastInput
            Dim docp As System.Drawing.PointF = GetView.DocPosition
            ' One forward notch (delta 120) multiplies the scale by 1.05, since 120/2400 is 0.05.
            ' A backward notch multiplies it by 0.95. The result is then clamped between 1e-9 and
            ' 2.
            Dim factor As Single = GetView.DocScale * (1 + (ev.Delta / 2400.0F))
            If factor > 2 Then factor = 2
            If factor < 0.000000001 Then factor = 0.000000001
            GetView.DocScale = factor

            ' now figure what change in DocPosition would keep the same point under the mouse
            Dim newp As PointF = GetView.ConvertViewToDoc(ev.ViewPoint)

            ' The view is shifted by the difference between the document point under the cursor
            ' before and after the rescale. This keeps that same point under the mouse.
            DiagramMap.DocPosition = New PointF(docp.X + ev.DocPoint.X - newp.X, docp.Y + ev.DocPoint.Y - newp.Y)
            Dim intValue As Integer = CInt(DiagramMap.DocScale * 100)
            RenveviaTrackBar1.Value = intValue
        End If

    End Sub

End Class

Friend Class RENVEVIAViewMap

    Inherits Northwoods.Go.GoOverview

    ''' <summary>
    ''' Any requested scale is clamped to the range 1e-9 to 10, although wheel zoom stops at 2 on
    ''' its own.
    ''' </summary>
    Public Overrides Function LimitDocScale(ByVal s As Single) As Single
        If s > 10 Then Return 10.0F
        If s < 0.000000001 Then Return 0.000000001

        Return s

    End Function

End Class
