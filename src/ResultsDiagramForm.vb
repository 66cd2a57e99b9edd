Option Strict Off
Option Explicit On

''' <summary>
''' Shows the results of one pump (a row of the pump summary) or of one pipe's heat transfer (a
''' row of the pipe heat transfer table) of the output window: a sketch of the object with its
''' inlet and outlet, and the row's values listed under it.
''' </summary>
Partial Friend Class ResultsDiagramForm
    Inherits System.Windows.Forms.Form

    Private Enum DiagramKindEnum
        None
        Pump
        PipeHeatTransfer
    End Enum

    Private DiagramKind As DiagramKindEnum = DiagramKindEnum.None
    Private ObjectTitle As String = ""

    ''' <summary>
    ''' Takes the values of pump JctIndex from row Row of the pump summary grid.
    ''' </summary>
    Friend Sub SetupPumpData(ByVal JctIndex As Integer, ByVal Row As Integer)
        DiagramKind = DiagramKindEnum.Pump
        ObjectTitle = "J" & ToSTR(JctObj(JctIndex).Number) & " (" & JctObj(JctIndex).Name & ")"
        Me.Text = "Pump Results Diagram - " & ObjectTitle
        LoadRow(FORMOutput.GRDLST_Summary(1), Row)
    End Sub

    ''' <summary>
    ''' Takes the values of pipe PipeIndex from the pipe heat transfer grid.
    ''' </summary>
    Friend Sub SetupPipeHeatTransfer(ByVal PipeIndex As Integer)
        DiagramKind = DiagramKindEnum.PipeHeatTransfer
        ObjectTitle = "P" & ToSTR(PipeObj(PipeIndex).Number) & " (" & PipeObj(PipeIndex).Name & ")"
        Me.Text = "Pipe Heat Transfer Results Diagram - " & ObjectTitle

        With FORMOutput.GRD_PipeHeatTransfer
            For r As Integer = .FixedRows To .Rows - 1
                If .get_RowData(r) IsNot Nothing AndAlso CInt(.get_RowData(r)) = PipeIndex Then
                    LoadRow(FORMOutput.GRD_PipeHeatTransfer, r)
                    Exit For
                End If
            Next
        End With
    End Sub

    ''' <summary>Lists each column title of the grid with the row's value.</summary>
    Private Sub LoadRow(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Row As Integer)
        LVW_Results.Items.Clear()
        LVW_Results.Columns.Clear()
        LVW_Results.Columns.Add("Parameter", 300)
        LVW_Results.Columns.Add("Value", 200)
        If Grid Is Nothing OrElse Row < Grid.FixedRows OrElse Row >= Grid.Rows Then Exit Sub

        For c As Integer = 1 To Grid.Cols - 1
            Dim Title As String = Grid.TextMatrix(0, c).Replace(vbCrLf, " ").Replace(vbLf, " ").Trim
            If Title.Length = 0 Then Continue For
            Dim Item As ListViewItem = LVW_Results.Items.Add(Title)
            Item.SubItems.Add(Grid.TextMatrix(Row, c))
        Next
    End Sub

    Private Sub ResultsDiagramForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
    End Sub

    Private Sub PIC_Diagram_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles PIC_Diagram.Resize
        PIC_Diagram.Invalidate()
    End Sub

    ''' <summary>
    ''' Sketches the object between an inlet and an outlet arrow: a pump as a circle, a pipe as a
    ''' band with the heat flow drawn across its wall.
    ''' </summary>
    Private Sub PIC_Diagram_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PIC_Diagram.Paint
        Dim g As System.Drawing.Graphics = e.Graphics
        Dim w As Integer = PIC_Diagram.ClientSize.Width
        Dim h As Integer = PIC_Diagram.ClientSize.Height
        Dim cy As Integer = h \ 2
        Dim cx As Integer = w \ 2

        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Using LinePen As New Pen(Color.Black, 2), ArrowPen As New Pen(Color.SteelBlue, 3)
            ArrowPen.CustomEndCap = New Drawing2D.AdjustableArrowCap(4, 4)
            Select Case DiagramKind
                Case DiagramKindEnum.Pump
                    Dim r As Integer = Math.Min(h \ 3, 50)
                    g.DrawLine(ArrowPen, 20, cy, cx - r, cy)
                    g.DrawLine(ArrowPen, cx + r, cy, w - 20, cy)
                    g.FillEllipse(Brushes.LightSteelBlue, cx - r, cy - r, 2 * r, 2 * r)
                    g.DrawEllipse(LinePen, cx - r, cy - r, 2 * r, 2 * r)
                Case DiagramKindEnum.PipeHeatTransfer
                    g.FillRectangle(Brushes.LightGray, 40, cy - 20, w - 80, 40)
                    g.DrawRectangle(LinePen, 40, cy - 20, w - 80, 40)
                    g.DrawLine(ArrowPen, 20, cy, 60, cy)
                    g.DrawLine(ArrowPen, w - 60, cy, w - 20, cy)
                    Using HeatPen As New Pen(Color.OrangeRed, 2)
                        HeatPen.CustomEndCap = New Drawing2D.AdjustableArrowCap(3, 3)
                        For x As Integer = 90 To w - 90 Step 60
                            g.DrawLine(HeatPen, x, cy - 50, x, cy - 24)
                        Next
                    End Using
                Case Else
                    Exit Sub
            End Select
            g.DrawString("Inlet", Me.Font, Brushes.Black, 20, cy + 8)
            Dim OutSize As SizeF = g.MeasureString("Outlet", Me.Font)
            g.DrawString("Outlet", Me.Font, Brushes.Black, w - 20 - OutSize.Width, cy + 8)
            Dim TitleSize As SizeF = g.MeasureString(ObjectTitle, Me.Font)
            g.DrawString(ObjectTitle, Me.Font, Brushes.Black, cx - TitleSize.Width / 2, 6)
        End Using
    End Sub

End Class
