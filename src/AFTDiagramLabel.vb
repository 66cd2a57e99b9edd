' Diagram text label that can draw a coloured prefix string to its left and carries the link-label
' placement data for a labeled link. The placement data is segment index, percentage along that
' segment, offset and connection colour. Each placement setter records an undoable change through
' Changed with its own subhint, and ChangeValue replays those subhints on undo or redo. The
' context menu and the reset action act on the parent pipe or junction passed to the constructor.
Imports Northwoods.Go

<Serializable()> Class AFTDiagramLabel
    Inherits GoText
    Implements IAFTLabel

    Friend Property Tag As String
    Friend Property SCLabelText As String
    Friend Property SCLabelColor As Color
    ''' <summary>
    ''' Paint draws the label only in the view with this name or in the renumber view.
    ''' </summary>
    Friend Property ViewName As String
    Friend Property ParentObj As AFTDiagramObject

    Friend Sub New(ByVal Parent As AFTDiagramObject)
        ParentObj = Parent
    End Sub

    ''' <summary>
    ''' The empty override adds no handles, so a selected label shows none.
    ''' </summary>
    Public Overrides Sub AddSelectionHandles(sel As GoSelection, selectedObj As GoObject)
    End Sub

    Protected Overrides Sub OnBoundsChanged(old As RectangleF)
        MyBase.OnBoundsChanged(old)
    End Sub

    Public Overrides Function GetContextMenuStrip(view As GoView) As ContextMenuStrip
        ' Outside the view named DiagramWS there is no menu. If the parent is neither pipe nor
        ' junction, the menu holds only a separator and the reset item.
        If view.Name <> "DiagramWS" Then Return Nothing
        Dim CMStrip As New ContextMenuStrip
        If TypeOf ParentObj Is AFTDiagramPipe Then CMStrip.Items.Add("Pipe Properties...", My.Resources.aft16_PipeNotSelect, AddressOf OpenObject)
        If TypeOf ParentObj Is AFTDiagramJunction Then CMStrip.Items.Add("Junction Properties...", My.Resources.aft16_jctnotSelect, AddressOf OpenObject)
        CMStrip.Items.Add("-")
        If TypeOf ParentObj Is AFTDiagramJunction Then
            Dim Obj As AFTDiagramJunction = CType(ParentObj, AFTDiagramJunction)
            Dim ItmAlignLabel As New ToolStripMenuItem("Align Label", Transparent(My.Resources.renvevia16_Align9TopLeft))
            ' All eight alignment entries share Obj.AlignAFTLabel as their click handler.
            ItmAlignLabel.DropDownItems.Add("Top Left", Transparent(My.Resources.renvevia16_Align9TopLeft), AddressOf Obj.AlignAFTLabel)
            ItmAlignLabel.DropDownItems.Add("Top Center", Transparent(My.Resources.renvevia16_Align9TopCenter), AddressOf Obj.AlignAFTLabel)
            ItmAlignLabel.DropDownItems.Add("Top Right", Transparent(My.Resources.renvevia16_Align9TopCenter), AddressOf Obj.AlignAFTLabel)
            ItmAlignLabel.DropDownItems.Add("-")
            ItmAlignLabel.DropDownItems.Add("Middle Left", Transparent(My.Resources.renvevia16_Align9MiddleLeft), AddressOf Obj.AlignAFTLabel)
            ItmAlignLabel.DropDownItems.Add("Middle Right", Transparent(My.Resources.renvevia16_Align9MiddleRight), AddressOf Obj.AlignAFTLabel)
            ItmAlignLabel.DropDownItems.Add("-")
            ItmAlignLabel.DropDownItems.Add("Bottom Left", Transparent(My.Resources.renvevia16_Align9BottomLeft), AddressOf Obj.AlignAFTLabel)
            ItmAlignLabel.DropDownItems.Add("Bottom Center", Transparent(My.Resources.renvevia16_Align9BottomCenter), AddressOf Obj.AlignAFTLabel)
            ItmAlignLabel.DropDownItems.Add("Bottom Right", Transparent(My.Resources.renvevia16_Align9BottomRight), AddressOf Obj.AlignAFTLabel)
            CMStrip.Items.Add(ItmAlignLabel)
        End If
        CMStrip.Items.Add("Reset Label Location", Transparent(My.Resources.aft16_Control_Button_Reset), AddressOf ResetLabel)
        CMStrip.RenderMode = ToolStripRenderMode.System
        Return CMStrip
    End Function

    Public Function Transparent(bmp As System.Drawing.Bitmap) As System.Drawing.Bitmap
        ' The bitmap passed in is changed in place, with pixels of exactly this colour made
        ' transparent, and the same instance is returned.
        bmp.MakeTransparent(Color.FromArgb(255, 174, 201))
        Return bmp
    End Function

    Public Sub OpenObject()
        ' Builds event args naming this label and forwards them to the workspace double-click
        ' handler, so the Properties item behaves like double-clicking the label.
        Dim et As New GoObjectEventArgs(Me, New GoInputEventArgs)
        FORMWorkspace.vw_ObjectDoubleClicked(Nothing, et)
    End Sub

    Public Sub ResetLabel()
        If TypeOf ParentObj Is AFTDiagramPipe Then
            ' The default-location flag is set before the label update so the update places the
            ' label at its default spot.
            DirectCast(ParentObj, AFTDiagramPipe).AFTPipe.WSLabelDefaultLocation = True
            DirectCast(ParentObj, AFTDiagramPipe).AFTPipe.UpdateLabel(True)
        End If
        If TypeOf ParentObj Is AFTDiagramJunction Then
            DirectCast(ParentObj, AFTDiagramJunction).AFTJunction.WSLabelDefaultLocation = True
            DirectCast(ParentObj, AFTDiagramJunction).AFTJunction.UpdateJctLabel(True)
        End If
    End Sub

    Public Overrides Sub Paint(g As System.Drawing.Graphics, view As GoView)
        Try
            If view.Name = ViewName Or view.Name = FORMWorkspace.DiagramRenumber.Name Then
                ' The prefix is drawn only when both it and the label text are non-empty.
                If SCLabelText <> "" And Me.Text <> "" Then
                    Dim sizef As SizeF
                    sizef = g.MeasureString(SCLabelText, Me.Font)       '14 Jan 2019

                    Using scBrush As New SolidBrush(Me.SCLabelColor)
                        ' The prefix ends where the label starts. For example, with Left at 100
                        ' and a prefix 30 wide it is drawn at x = 70.
                        g.DrawString(Me.SCLabelText, Me.Font, scBrush, New PointF(Me.Left - sizef.Width, Me.Top - 0.5))
                    End Using

                End If

                ' The base text is skipped only when both strings are empty. Any exception while
                ' painting is caught and ignored.
                If SCLabelText = "" And Me.Text = "" Then

                Else
                    MyBase.Paint(g, view)
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    Public Overrides Function ExpandPaintBounds(rect As System.Drawing.RectangleF, view As Northwoods.Go.GoView) As System.Drawing.RectangleF
        If SCLabelText = "" Then
        Else
            ' Inflate grows the rectangle on both sides, so a prefix width of 20 turns X 100,
            ' width 50 into X 60, width 130, covering the prefix drawn to the left.
            rect.Inflate(CType(TextRenderer.MeasureText(SCLabelText, Me.Font), SizeF).Width * 2, 0.0F)     '14 Jan 2019
        End If
        Return MyBase.ExpandPaintBounds(rect, view)
    End Function

    '*****BEGIN: LINK LABEL CODE
    Friend ReadOnly Property LinkLabelConnectionPoint() As System.Drawing.PointF Implements IAFTLabel.LinkLabelConnectionPoint
        Get
            Dim retPnt As System.Drawing.PointF = Nothing
            Dim l As GoLabeledLink = Me.LabeledLink

            ' The point falls back to the label centre when there is no labeled link, no real link
            ' or fewer than two points.
            If Not l Is Nothing AndAlso Not l.RealLink Is Nothing Then
                With l.RealLink
                    Dim ptCnt As Integer = .PointsCount
                    ' link without enough points is defaulted to label center
                    If ptCnt < 2 Then
                        retPnt = Me.Center
                    Else
                        Dim segIdx As Integer = Me.Segment
                        ' use default from last segment
                        ' if invalid value is found
                        If segIdx >= ptCnt - 1 Then segIdx = ptCnt - 2
                        If segIdx < 0 Then segIdx = 0

                        Dim pnt1 As System.Drawing.PointF = .GetPoint(segIdx)
                        Dim pnt2 As System.Drawing.PointF = .GetPoint(segIdx + 1)

                        Dim pct As Single = Me.SegmentPercentage
                        ' Linear interpolation with the percentage on a 0 to 100 scale. In the
                        ' example above, 50 gives (10,10).
                        retPnt = New System.Drawing.PointF(pnt1.X + (pnt2.X - pnt1.X) * pct / 100, pnt1.Y + (pnt2.Y - pnt1.Y) * pct / 100)
                    End If
                End With
            Else    ' deafult to label center
                retPnt = Me.Center
            End If

            Return retPnt
        End Get
    End Property
    Friend ReadOnly Property LabeledLink() As Northwoods.Go.GoLabeledLink
        Get
            Try
                ' The owning link is the parent or grandparent. If neither is a GoLabeledLink the
                ' getter returns Nothing; if Parent is Nothing, reading Parent.Parent throws and
                ' the catch also returns Nothing.
                If TypeOf Me.Parent Is GoLabeledLink Then
                    Return Me.Parent
                ElseIf TypeOf Me.Parent.Parent Is GoLabeledLink Then
                    Return Me.Parent.Parent
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property
    Friend Property Offset() As System.Drawing.SizeF Implements IAFTLabel.Offset
        Get
            Return Me.myOffset
        End Get
        Set(ByVal Value As System.Drawing.SizeF)
            Dim old As System.Drawing.SizeF = Me.myOffset
            ' Assigning an equal value records no change.
            If old.Equals(Value) Then Return
            Me.myOffset = Value
            ' The size is packed into a rectangle so ChangeValue can read it back with GetSize.
            Me.Changed(AFTDiagramLabel.ChangedOffset, 0, Nothing, GoObject.MakeRect(old), 0, Nothing, GoObject.MakeRect(Value))
        End Set
    End Property

    Friend Property Segment() As Integer Implements IAFTLabel.Segment
        Get
            Return Me.mySegment
        End Get
        Set(ByVal Value As Integer)
            Dim old As Integer = Me.mySegment
            If old = Value Then Return
            Me.mySegment = Value
            Me.Changed(AFTDiagramLabel.ChangedSegment, old, Nothing, GoObject.NullRect, Value, Nothing, GoObject.NullRect)
        End Set
    End Property

    Friend Property SegmentPercentage() As Single Implements IAFTLabel.SegmentPercentage
        Get
            Return Me.mySegmentPercentage
        End Get
        Set(ByVal Value As Single)
            Dim old As Single = Me.mySegmentPercentage
            If old = Value Then Return
            Me.mySegmentPercentage = Value
            ' The float is packed with MakeRect and read back in ChangeValue with GetFloat.
            Me.Changed(AFTDiagramLabel.ChangedSegmentPercentage, 0, Nothing, GoObject.MakeRect(old), 0, Nothing, GoObject.MakeRect(Value))
        End Set
    End Property

    Friend Property ConnectionColor() As System.Drawing.Color
        Get
            Return Me.myConnectionColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            Dim old As System.Drawing.Color = Me.myConnectionColor
            If old.Equals(Value) Then Return
            Me.myConnectionColor = Value
            Me.Changed(AFTDiagramLabel.ChangedConnectionColor, 0, old, GoObject.NullRect, 0, Value, GoObject.NullRect)
        End Set
    End Property
    ''' <summary>
    ''' These subhints identify this class's changes. Unrecognised ones are passed to the base
    ''' class, so these must differ from its values.
    ''' </summary>
    Friend Const ChangedOffset As Integer = 13214
    Friend Const ChangedSegment As Integer = 13215
    Friend Const ChangedSegmentPercentage As Integer = 13216
    Friend Const ChangedConnectionColor As Integer = 13217


    ''' <summary>
    ''' Undo and redo reapply the stored old or new value through the property setters, which skip
    ''' assignments that change nothing.
    ''' </summary>
    Public Overrides Sub ChangeValue(e As GoChangedEventArgs, undo As Boolean)
        Select Case e.SubHint
            Case AFTDiagramLabel.ChangedOffset
                Me.Offset = e.GetSize(undo)
            Case AFTDiagramLabel.ChangedSegment
                Me.Segment = e.GetInt(undo)
            Case AFTDiagramLabel.ChangedSegmentPercentage
                Me.SegmentPercentage = e.GetFloat(undo)
            Case AFTDiagramLabel.ChangedConnectionColor
                Me.ConnectionColor = e.GetValue(undo)
            Case Else
                MyBase.ChangeValue(e, undo)
        End Select
    End Sub


    ''' <summary>
    ''' This defaults to 0, which places the connection point at the start of its segment.
    ''' </summary>
    Private mySegmentPercentage As Single
    Private mySegment As Integer
    Private myOffset As System.Drawing.SizeF
    Private myConnectionColor As Color
End Class
