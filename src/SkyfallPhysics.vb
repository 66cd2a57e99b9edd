' Animates every pipe and junction of the diagram so that it tumbles off the workspace. The
' constructor gathers all pipes and junctions and detaches every link from its junction port. It
' then builds the pipe physics, the junction physics and a timer-driven renderer, in that order.
' All state sits in Shared fields, so the nested classes reach each other through them. Each timer
' tick runs PipePhysics.Update and then JctPhysics.Update, which read gravity, the render area and
' the tick count from the shared renderer, and the timer stops once the renderer's counts of
' remaining pipes and junctions both reach zero.
Imports Northwoods.Go

''' <summary>
''' I am very sorry, I basically only comment a little but here and there so you really have to look at the entirety of a Class 
''' </summary>
''' <remarks>Honestly I should have named this class PipeAndJunctionDropDropAndRemove, but simplified it to SkyfallPhysics
''' The Renderer has to draw stuff while pipes and junctions are in motion (it doesn't only draw while they are in motion)
''' </remarks>
Public Class SkyfallPhysics
    ''' <summary>
    ''' These fields are Shared, so the nested classes use them without a reference to an outer
    ''' instance, and each call to New replaces all of them.
    ''' </summary>
    Private Shared Pipes As List(Of CPipe)
    Private Shared SkyfallPipePhysics As PipePhysics
    Private Shared SkyfallJctPhysics As JctPhysics
    Private Shared Jcts As List(Of CJctCommon)
    Private Shared SkyfallRenderer As Renderer
    Public Sub New(ByVal StartRendering As Boolean)
        Pipes = New List(Of CPipe)
        ' Pipes are added in number order, so list position P-1 holds pipe P.
        For P As Integer = 1 To MaxPipeIndex
            Dim PObj As CPipe
            PObj = PipeObj(P)
            Pipes.Add(PObj)
            'below we don't need an index to check if the new pipe actually got added or not (still should be, but doesn't matter)
        Next

        Jcts = New List(Of CJctCommon)
        For J As Integer = 1 To MaxJctIndex
            Dim JctItem As CJctCommon
            JctItem = JctObj(J)
            ' The links are copied first because removing them from the port while enumerating
            ' SourceLinks would change the collection being enumerated.
            Dim SrcLinks As New List(Of AFTDiagramPipe)
            For Each Link As AFTDiagramPipe In CType(JctItem.GoJunction, GoNode).SourceLinks
                SrcLinks.Add(Link)
            Next
            For Each Link As AFTDiagramPipe In SrcLinks
                JctItem.GoJunction.Port.RemoveLink(Link)
                ' Clearing ToPort means the incoming link no longer ends at this junction; the
                ' outgoing links below get FromPort cleared the same way.
                Link.ToPort = Nothing
            Next
            Dim DestLinks As New List(Of AFTDiagramPipe)
            For Each Link As AFTDiagramPipe In CType(JctItem.GoJunction, GoNode).DestinationLinks
                DestLinks.Add(Link)
            Next
            For Each Link As AFTDiagramPipe In DestLinks
                JctItem.GoJunction.Port.RemoveLink(Link)
                Link.FromPort = Nothing
            Next
            JctItem.GoJunction.AFTJunction.RemoveAllPipes()
            ' List position J-1 holds junction J, which JctPhysics relies on when it picks random
            ' indexes from 0 to MaxJctIndex-1.
            Jcts.Add(JctItem)
        Next

        ' Order matters: both physics constructors read the Pipes and Jcts lists filled above, and
        ' the renderer whose ticks call their Update methods is created last.
        SkyfallPipePhysics = New PipePhysics
        SkyfallJctPhysics = New JctPhysics

        SkyfallRenderer = New Renderer(StartRendering)
    End Sub

    ''' <summary>
    ''' Renders pipes dropping
    ''' </summary>
    Private Class Renderer
        ''' <summary>
        ''' Each tick calls Render, and the 10 ms interval sets the pace of the whole animation
        ''' while the timer runs.
        ''' </summary>
        Private WithEvents RenderTimer As Timer
        Private Gravity As Single = 5.0
        Private HGravity As Single = 0
        ''' <summary>
        ''' RenderArea is captured once. Its Height is the Y value that both physics classes compare
        ''' each point against before moving it.
        ''' </summary>
        Friend RenderArea As Rectangle = FORMWorkspace.DiagramWS.DisplayRectangle
        ''' <summary>
        ''' numTicks counts Render calls. JctPhysics hides junctions only on ticks where this count
        ''' is a multiple of 3.
        ''' </summary>
        Friend numTicks As Integer = 0

        ''' <summary>
        ''' These counts are copies that the physics classes decrement as each pipe or junction is
        ''' hidden; Render stops the timer when both reach zero.
        ''' </summary>
        Friend localMaxPipeIndex As Integer = MaxPipeIndex
        Friend localMaxJctIndex As Integer = MaxJctIndex

        Public Sub New(ByVal StartRendering As Boolean)
            RenderTimer = New Timer
            RenderTimer.Interval = 10

            If StartRendering Then
                RenderTimer.Start()
            End If
        End Sub
        Public Sub StartRender()
            RenderTimer.Start()
        End Sub
        Public Sub StopRender()
            RenderTimer.Stop()
        End Sub
        Public Sub Render() Handles RenderTimer.Tick
            ' The tick count is incremented before the updates, so the first tick sees 1 and
            ' junction removal first happens on tick 3.
            numTicks += 1

            SkyfallPipePhysics.Update()
            SkyfallJctPhysics.Update()

            ' If the diagram has no pipes and no junctions, this is true on the very first tick
            ' and the timer stops at once.
            If localMaxPipeIndex = 0 And localMaxJctIndex = 0 Then
                StopRender()
            End If

        End Sub

        Friend Property VerticalGravity() As Single
            Set(value As Single)
                Gravity = value
            End Set
            Get
                Return Gravity
            End Get
        End Property

        Friend Property HorizontalGravity() As Single
            Set(value As Single)
                HGravity = value
            End Set
            Get
                Return HGravity
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Keeps each pipe's center, the distance of its ends from the center and their angles, all
    ''' keyed by Pipe.Number. Each Update moves the centers and then drops, shortens and rotates
    ''' each visible pipe's stroke about its center.
    ''' </summary>
    Private Class PipePhysics
        Private CenterPoints As Dictionary(Of Integer, PointF) 'pipe number is key, Value holds the center point of the pipe
        Private LengthFromCenter As New Dictionary(Of Integer, List(Of Single)) 'pipe number is key, Value holds the distance of each end point from the center point (found with Pythagoras)
        Private AngleAboutCenter As New Dictionary(Of Integer, List(Of Single)) 'pipe number is key, Value holds the angle of each end point about the center point.
        ''' <summary>
        ''' gcount acts as a vertical velocity: it starts at -1.5 and grows by 0.1 per Update, so
        ''' the first step is -1.4 * 5 = -7 (upward). It passes zero around the 15th update and then
        ''' falls ever faster, giving a toss-and-fall arc.
        ''' </summary>
        Private gcount As Double = -1.5
        ''' <summary>
        ''' hcount grows the same way but is multiplied by HorizontalGravity, which is 0 by default,
        ''' so pipes don't drift sideways unless that is set.
        ''' </summary>
        Private hcount As Double = 0
        Private rcount As Double = 0
        ''' <summary>
        ''' shorten is the amount cut from each end per call. It is multiplied by shortenAccel on
        ''' every call, giving 5, then 5.05, then 5.1005. Because it is shared by all pipes, it
        ''' grows once per visible pipe per tick.
        ''' </summary>
        Friend shortenAccel As Single = 1.01
        Private shorten As Double = 5
        ''' <summary>
        ''' 0.524 rad is about 30 degrees; SkyfallPipeRotate scales it by gcount.
        ''' </summary>
        Private RotationAngleRad As Double = 0.524

        'SUB NEW should at least find all of the points needed
        Public Sub New()
            'CenterPoints holds the center of each pipe, the end points rotate about it
            CenterPoints = New Dictionary(Of Integer, PointF)
            Dim RAC As List(Of Single)
            Dim AC As Single
            Dim LFC As List(Of Single)
            Dim LC As Single
            For Each Pipe As CPipe In Pipes
                ' The center is the midpoint of the stroke's two points. For ends (0,0) and
                ' (40,30) it is (20,15).
                CenterPoints.Add(Pipe.Number, New PointF((CType(Pipe.GoPipe.RealLink, GoStroke).GetPoint(1).X + CType(Pipe.GoPipe.RealLink, GoStroke).GetPoint(0).X) / 2, (CType(Pipe.GoPipe.RealLink, GoStroke).GetPoint(1).Y + CType(Pipe.GoPipe.RealLink, GoStroke).GetPoint(0).Y) / 2))

                ' Because the center is the midpoint, both ends lie the same distance away, so
                ' this one length is stored for both. In the example it is 25, with end angles of
                ' about -2.50 and 0.64 rad.
                LC = Math.Sqrt((CType(Pipe.GoPipe.RealLink, GoStroke).GetPoint(0).X - CenterPoints(Pipe.Number).X) ^ 2 + (CType(Pipe.GoPipe.RealLink, GoStroke).GetPoint(0).Y - CenterPoints(Pipe.Number).Y) ^ 2)
                AC = Math.Atan2(CType(Pipe.GoPipe.RealLink, GoStroke).GetPoint(0).Y - CenterPoints(Pipe.Number).Y, CType(Pipe.GoPipe.RealLink, GoStroke).GetPoint(0).X - CenterPoints(Pipe.Number).X)
                LFC = New List(Of Single)
                RAC = New List(Of Single)
                LFC.Add(LC)
                RAC.Add(AC)
                AC = Math.Atan2(CType(Pipe.GoPipe.RealLink, GoStroke).GetPoint(1).Y - CenterPoints(Pipe.Number).Y, CType(Pipe.GoPipe.RealLink, GoStroke).GetPoint(1).X - CenterPoints(Pipe.Number).X)
                LFC.Add(LC)
                RAC.Add(AC)

                ' Dictionary.Add throws if two pipes share a Number.
                LengthFromCenter.Add(Pipe.Number, LFC)
                AngleAboutCenter.Add(Pipe.Number, RAC)
            Next

        End Sub
        Public Sub Update()
            gcount += 0.1
            hcount += 0.1
            rcount += 0.1
            Dim tempcenterpoints As New Dictionary(Of Integer, PointF)

            For Each CenterKey As Integer In CenterPoints.Keys
                ' A center that NearRealNumbers, with tolerance 0.99999, matches to the render
                ' area's height stays put. Every other center moves by the same offset that
                ' SkyfallPipeDrop adds to the stroke ends.
                If Not NearRealNumbers(CenterPoints(CenterKey).Y, CSingle(0 + SkyfallRenderer.RenderArea.Height), 0.99999) Then
                    tempcenterpoints.Add(CenterKey, New PointF(CenterPoints(CenterKey).X + (hcount * SkyfallRenderer.HorizontalGravity), CenterPoints(CenterKey).Y + (gcount * SkyfallRenderer.VerticalGravity)))
                End If
            Next
            ' The new positions are written back only after the Keys enumeration has finished, so
            ' the dictionary isn't changed while it is being enumerated.
            For Each CenterKey As Integer In tempcenterpoints.Keys
                CenterPoints(CenterKey) = tempcenterpoints(CenterKey)
            Next

            For Each Pipe As CPipe In Pipes
                If CType(Pipe.GoPipe, GoObject).Visible Then
                    SkyfallPipeDrop(Pipe)
                    ' Once the stored half-length falls below 5, the pipe is hidden and counted
                    ' down in the renderer. Hidden pipes are skipped on later ticks, so each pipe
                    ' is counted only once.
                    If LengthFromCenter(Pipe.Number).Item(0) >= 5 Then
                        SkyfallPipeShorten(Pipe)
                    Else
                        CType(Pipe.GoPipe, GoObject).Visible = False
                        SkyfallRenderer.localMaxPipeIndex -= 1
                    End If
                    SkyfallPipeRotate(Pipe)
                End If
            Next
        End Sub
        Public Sub SkyfallPipeDrop(ByVal pipe As CPipe)
            ' Both ends move by the same offset, so the stroke keeps its length and stays centered
            ' on the center point moved in Update.
            Dim ULeftTopX As Single = CType(pipe.GoPipe.RealLink, GoStroke).GetPoint(0).X + (hcount * SkyfallRenderer.HorizontalGravity)
            Dim ULeftTopY As Single = CType(pipe.GoPipe.RealLink, GoStroke).GetPoint(0).Y + (gcount * SkyfallRenderer.VerticalGravity)
            Dim ULeftTopPoint As New PointF(ULeftTopX, ULeftTopY)
            Dim LRightBottomX As Single = CType(pipe.GoPipe.RealLink, GoStroke).GetPoint(1).X + (hcount * SkyfallRenderer.HorizontalGravity)
            Dim LRightBottomY As Single = CType(pipe.GoPipe.RealLink, GoStroke).GetPoint(1).Y + (gcount * SkyfallRenderer.VerticalGravity)
            Dim LRightBottomPoint As New PointF(LRightBottomX, LRightBottomY)
            CType(pipe.GoPipe.RealLink, GoStroke).SetPoint(0, ULeftTopPoint)
            CType(pipe.GoPipe.RealLink, GoStroke).SetPoint(1, LRightBottomPoint)
        End Sub
        Public Sub SkyfallPipeShorten(ByVal pipe As CPipe)
            'The end points are moved towards the center point along their angle about the center,
            'and the amount the pipe is shortened by grows each time.
            Dim ShortLength As Single
            ' For example, a half-length of 25 with shorten at 5 becomes 20, and shorten then
            ' becomes 5.05.
            ShortLength = LengthFromCenter(pipe.Number).Item(0) - shorten
            shorten *= shortenAccel
            Dim ULeftTopPoint As PointF
            Dim ULeftTopX As Single
            Dim ULeftTopY As Single

            Dim ULeftTopPoint2 As PointF
            Dim ULeftTopX2 As Single
            Dim ULeftTopY2 As Single
            ' The stored angle supplies only the size of the x and y offsets, through Abs. Which
            ' side of the center the end lands on is taken from where the end is now.
            If CType(pipe.GoPipe.RealLink, GoStroke).GetPoint(0).X > CenterPoints(pipe.Number).X Then
                ULeftTopX = CenterPoints(pipe.Number).X + Math.Abs((ShortLength * Math.Cos(AngleAboutCenter(pipe.Number).Item(0))))
            Else
                ULeftTopX = CenterPoints(pipe.Number).X - Math.Abs((ShortLength * Math.Cos(AngleAboutCenter(pipe.Number).Item(0))))
            End If

            If CType(pipe.GoPipe.RealLink, GoStroke).GetPoint(0).Y > CenterPoints(pipe.Number).Y Then
                ULeftTopY = CenterPoints(pipe.Number).Y + Math.Abs((ShortLength * Math.Sin(AngleAboutCenter(pipe.Number).Item(0))))
            Else
                ULeftTopY = CenterPoints(pipe.Number).Y - Math.Abs((ShortLength * Math.Sin(AngleAboutCenter(pipe.Number).Item(0))))
            End If
            ULeftTopPoint = New PointF(ULeftTopX, ULeftTopY)
            ' Both ends get the same new length, so the check on Item(0) in Update covers the
            ' whole pipe.
            LengthFromCenter(pipe.Number).Item(0) = ShortLength

            If CType(pipe.GoPipe.RealLink, GoStroke).GetPoint(1).X > CenterPoints(pipe.Number).X Then
                ULeftTopX2 = CenterPoints(pipe.Number).X + Math.Abs((ShortLength * Math.Cos(AngleAboutCenter(pipe.Number).Item(1))))
            Else
                ULeftTopX2 = CenterPoints(pipe.Number).X - Math.Abs((ShortLength * Math.Cos(AngleAboutCenter(pipe.Number).Item(1))))
            End If

            If CType(pipe.GoPipe.RealLink, GoStroke).GetPoint(1).Y > CenterPoints(pipe.Number).Y Then
                ULeftTopY2 = CenterPoints(pipe.Number).Y + Math.Abs((ShortLength * Math.Sin(AngleAboutCenter(pipe.Number).Item(1))))
            Else
                ULeftTopY2 = CenterPoints(pipe.Number).Y - Math.Abs((ShortLength * Math.Sin(AngleAboutCenter(pipe.Number).Item(1))))
            End If

            ULeftTopPoint2 = New PointF(ULeftTopX2, ULeftTopY2)
            LengthFromCenter(pipe.Number).Item(1) = ShortLength

            CType(pipe.GoPipe.RealLink, GoStroke).SetPoint(0, ULeftTopPoint)
            CType(pipe.GoPipe.RealLink, GoStroke).SetPoint(1, ULeftTopPoint2)
        End Sub
        Public Sub SkyfallPipeRotate(ByVal pipe As CPipe)
            ' Each end is rotated about the center by RotationAngleRad * gcount, using x' = dx cos
            ' θ - dy sin θ and y' = dx sin θ + dy cos θ. On the first update θ is -1.4 * 0.524 ≈
            ' -0.73 rad; it shrinks to zero and then grows positive, so the spin reverses
            ' direction.
            Dim ULeftTopX As Single = (((CType(pipe.GoPipe.RealLink, GoStroke).GetPoint(0).X - CenterPoints(pipe.Number).X) * Math.Cos(RotationAngleRad * gcount)) - ((CType(pipe.GoPipe.RealLink, GoStroke).GetPoint(0).Y - CenterPoints(pipe.Number).Y) * Math.Sin(RotationAngleRad * gcount))) + CenterPoints(pipe.Number).X
            Dim ULeftTopY As Single = (((CType(pipe.GoPipe.RealLink, GoStroke).GetPoint(0).X - CenterPoints(pipe.Number).X) * Math.Sin(RotationAngleRad * gcount)) + ((CType(pipe.GoPipe.RealLink, GoStroke).GetPoint(0).Y - CenterPoints(pipe.Number).Y) * Math.Cos(RotationAngleRad * gcount))) + CenterPoints(pipe.Number).Y
            Dim ULeftTopPoint As New PointF(ULeftTopX, ULeftTopY)
            Dim LRightBottomX As Single = (((CType(pipe.GoPipe.RealLink, GoStroke).GetPoint(1).X - CenterPoints(pipe.Number).X) * Math.Cos(RotationAngleRad * gcount)) - ((CType(pipe.GoPipe.RealLink, GoStroke).GetPoint(1).Y - CenterPoints(pipe.Number).Y) * Math.Sin(RotationAngleRad * gcount))) + CenterPoints(pipe.Number).X
            Dim LRightBottomY As Single = (((CType(pipe.GoPipe.RealLink, GoStroke).GetPoint(1).X - CenterPoints(pipe.Number).X) * Math.Sin(RotationAngleRad * gcount)) + ((CType(pipe.GoPipe.RealLink, GoStroke).GetPoint(1).Y - CenterPoints(pipe.Number).Y) * Math.Cos(RotationAngleRad * gcount))) + CenterPoints(pipe.Number).Y
            Dim LRightBottomPoint As New PointF(LRightBottomX, LRightBottomY)
            ' The stored angles advance by RotationAngleRad * rcount rather than the angle applied
            ' above. They feed only the cos and sin sizes in SkyfallPipeShorten.
            AngleAboutCenter(pipe.Number).Item(0) += RotationAngleRad * rcount
            AngleAboutCenter(pipe.Number).Item(1) += RotationAngleRad * rcount
            CType(pipe.GoPipe.RealLink, GoStroke).SetPoint(0, ULeftTopPoint)
            CType(pipe.GoPipe.RealLink, GoStroke).SetPoint(1, LRightBottomPoint)
        End Sub


    End Class

    ''' <summary>
    ''' Moves the junctions along the same arc as the pipes, spins their icons and hides a batch of
    ''' randomly chosen junctions on every third tick.
    ''' </summary>
    Private Class JctPhysics
        Private Points As Dictionary(Of Integer, PointF) '<number, pointf the location>
        ''' <summary>
        ''' These counters start and grow exactly like PipePhysics' own, and both Update methods run
        ''' once per tick, so junctions and pipes move in step.
        ''' </summary>
        Private gcount As Double = -1.5
        Private hcount As Double = 0
        Private NumJctsRemove As Integer
        Private totalNumJctsRemoved As Integer = 0
        Private localRNG As Random

        Public Sub New()
            Points = New Dictionary(Of Integer, PointF)
            For Each Jct As CJctCommon In Jcts
                Points.Add(Jct.Number, New PointF(Jct.GoJunction.Location.X, Jct.GoJunction.Location.Y))
            Next
            ' Integer division: 25 junctions give 2 per batch. With fewer than 10 it is 0, which
            ' the per-tick count never equals, so the first batch hides every junction.
            NumJctsRemove = Jcts.Count \ 10
            localRNG = New Random
        End Sub
        Public Sub Update()
            gcount += 0.1
            hcount += 0.1

            Dim tempPoints As New Dictionary(Of Integer, PointF)

            For Each JctKey As Integer In Points.Keys
                ' Uses the same stopping test and offset as the pipe centers.
                If Not NearRealNumbers(Points(JctKey).Y, CSingle(0 + SkyfallRenderer.RenderArea.Height), 0.99999) Then
                    tempPoints.Add(JctKey, New PointF(Points(JctKey).X + (hcount * SkyfallRenderer.HorizontalGravity), Points(JctKey).Y + (gcount * SkyfallRenderer.VerticalGravity)))
                End If
            Next
            For Each JctKey As Integer In tempPoints.Keys
                Points(JctKey) = tempPoints(JctKey)
            Next
            Dim DeletesDone As Boolean = False
            Dim RandIndex As Integer
            Dim DeletesPerSecond As Integer = 0
            Dim Known3rd As Integer
            ' A remainder of 0 picks ticks 3, 6, 9 and so on.
            System.Math.DivRem(SkyfallRenderer.numTicks, 3, Known3rd)
            If Known3rd = 0 AndAlso Jcts.Count > 0 Then
                Do While Not DeletesDone
                    ' Random.Next excludes its upper bound, so the indexes run from 0 to
                    ' MaxJctIndex-1, the positions in Jcts. A pick that is already hidden does
                    ' nothing, and the loop simply draws again.
                    RandIndex = localRNG.Next(0, MaxJctIndex)
                    If CType(Jcts(RandIndex).GoJunction, GoObject).Visible Then
                        CType(Jcts(RandIndex).GoJunction, GoObject).Visible = False
                        ' The junction's label is hidden together with it.
                        CType(Jcts(RandIndex).GoJunction.AFTLabel, GoObject).Visible = False
                        DeletesPerSecond += 1
                        totalNumJctsRemoved += 1
                        SkyfallRenderer.localMaxJctIndex -= 1
                        If DeletesPerSecond = NumJctsRemove Then
                            DeletesDone = True
                        End If
                    End If
                    ' Ends the loop once every junction has been hidden, since no visible one
                    ' would be left to draw.
                    If totalNumJctsRemoved = Jcts.Count And Not DeletesDone Then
                        DeletesDone = True
                    End If
                Loop
            End If

            For Each Jct As CJctCommon In Jcts
                If CType(Jct.GoJunction, GoObject).Visible Then
                    ' Only visible junctions are moved to their new point and spun.
                    Jct.GoJunction.Location() = Points(Jct.Number)
                    SkyfallJctRotate(Jct)
                End If
            Next
        End Sub

        '''<summary>
        ''' Turns the junction's icon to its next rotation.
        '''</summary>
        Public Sub SkyfallJctRotate(ByVal jct As CJctCommon)
            Dim IconRot As RotateFlipType = jct.IconRotation
            ' A negative rotation or icon index is replaced by the toolbox default for the
            ' junction's type. An empty label color is handled the same way below.
            If IconRot < 0 Then IconRot = COMPDATA.ToolboxData(jct.JctType).UserDefaultRotation
            Dim Theindex As Integer = jct.IconIndex
            If Theindex < 0 Then Theindex = COMPDATA.ToolboxData(jct.JctType).UserDefaultIcon
            ' Only the rotation is advanced; the icon index stays the same.
            jct.IconRotation = JunctionImages.GetNextRotation(jct.JctType, Theindex, IconRot)
            Dim labelcolor As Color = jct.WSLabelColor
            If labelcolor.IsEmpty Then labelcolor = COMPDATA.ToolboxData(jct.JctType).UserDefaultColor

            Dim newrotation As RotateFlipType = jct.IconRotation
            ' The rotation is read back after the advance, with the same fallbacks, and the image
            ' is rebuilt from it.
            If newrotation < 0 Then newrotation = COMPDATA.ToolboxData(jct.JctType).UserDefaultRotation
            Dim newiconindex As Integer = jct.IconIndex
            If newiconindex < 0 Then newiconindex = COMPDATA.ToolboxData(jct.JctType).UserDefaultIcon

            jct.GoJunction.Image.Image = GetJunctionIcon(jct.JctType, newiconindex, newrotation, labelcolor, False)
        End Sub
    End Class

End Class
