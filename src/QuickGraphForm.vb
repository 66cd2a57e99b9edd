' Plots one grid column against another as a single line series on the chart in the selected tab,
' and offers buttons to open the chart designer, copy the data or image, print and close.
' ShowGridData is the entry point: it reads the row range into X and Y arrays, optionally
' converting X text to time units, builds and styles the series, titles the axes, renames the tab
' and then shows the form modally. Load runs when that dialog is first shown and sets fonts,
' button images and chart colours. Every button works on the first control of the currently
' selected tab, cast to a chart.
Imports System
Imports System.IO
Imports System.Windows.Forms
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Designer
Imports System.Drawing

Partial Friend Class QuickGraphForm

    Private Sub QuickGraphForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        SetFonts(Me)
        ' The form cannot be shrunk below its designed size.
        Me.MinimumSize = Me.Size
        ' In EXE_Mode, any failing statement in the rest of Load is skipped instead of stopping
        ' the handler.
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        SetFonts(Me)
        SetFormStyles(Me, 0)

        ' The buttons below read images by index, so the add order 0 to 4 must match those
        ' assignments.
        Dim ImageList As New ImageList
        If ImageList.Images.Count = 0 Then
            Call ImageList.Images.Add(My.Resources.renvevia16_chart_line_edit)
            Call ImageList.Images.Add(My.Resources.aft16_database_copy)
            Call ImageList.Images.Add(My.Resources.aft16_Copy)
            Call ImageList.Images.Add(My.Resources.aft16_Print)
            Call ImageList.Images.Add(My.Resources.aft16_close)
        End If
        Me.BTN_CustomGraph.Image = ImageList.Images(0)
        Me.BTN_CopyData.Image = ImageList.Images(1)
        Me.BTN_Copy.Image = ImageList.Images(2)
        Me.BTN_Print.Image = ImageList.Images(3)
        Me.BTN_Close.Image = ImageList.Images(4)

        ' The colours are copied from the main graph form's chart so both charts look alike.
        With Me.GRA_Curve
            .ForeColor = FORMGraph.GRA_Data.ForeColor
            .BackColor = FORMGraph.GRA_Data.BackColor
        End With
        Me.Icon = FORMMDI.Icon

    End Sub

    Private Sub BTN_CustomGraph_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_CustomGraph.Click

        Dim chart As ChartControl = CType(TabControl1.SelectedTab.Controls(0), ChartControl)
        Dim designer As New ChartDesigner(chart)
        designer.ShowDialog()

    End Sub

    Private Sub BTN_CopyData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_CopyData.Click

        Dim GRA_Curve As ChartControl = CType(TabControl1.SelectedTab.Controls(0), ChartControl)
        ' The chart is cast to RENVEVIAGraph before its data is handed to CopyGraphData.
        Call CopyGraphData(CType(GRA_Curve, RENVEVIAGraph), Nothing)

    End Sub

    Private Sub BTN_Copy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Copy.Click

        Dim GRA_Curve As RENVEVIAGraph
        Dim strmContents As New System.IO.MemoryStream
        Dim srcImage As Bitmap

        'Copy Graph to Clip Board
        GRA_Curve = CType(TabControl1.SelectedTabPage.Controls(0), RENVEVIAGraph)
        ' The chart is rendered as a bitmap into memory, read back as an Image and placed on the
        ' clipboard.
        Call GRA_Curve.ExportToImage(strmContents, Imaging.ImageFormat.Bmp)
        srcImage = Image.FromStream(strmContents)
        Call Clipboard.SetImage(srcImage)

    End Sub

    Private Sub BTN_Print_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Print.Click

        Dim chart As ChartControl = CType(TabControl1.SelectedTab.Controls(0), ChartControl)

        Call PrintGeneralGraph(chart, ExportEnum.none)

    End Sub

    Private Sub BTN_Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Close.Click

        Me.Close()

    End Sub

    Public Sub ShowGridData(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal RowStart As Integer, ByVal RowEnd As Integer, ByVal ColumnX As Integer, ByVal ColumnY As Integer, ByVal ObjectText As String, ByVal UseTimeBasedX As Boolean)

        ' An empty range returns before the dialog is shown, so nothing appears.
        If (RowStart > RowEnd) Then
            Exit Sub
        End If

        Dim Index As Integer
        Dim Text As String
        Dim Units As String
        Dim SaveX As Single
        Dim X_data() As Single
        Dim Y_data() As Single
        Dim Series As Series
        Dim GRA_Curve As RENVEVIAGraph
        Dim i As Integer

        'SHOW GRAPH
        Me.Text = "Quick Graph"

        Index = 0
        ' The upper bound RowEnd-RowStart gives one slot per row. For example, rows 3 to 7 give 5
        ' slots, 0 to 4, filled through Index-1 because Index is incremented first.
        ReDim X_data(RowEnd - RowStart)
        ReDim Y_data(RowEnd - RowStart)

        ' Units are chosen in this order: the output time format when its index is 0, then
        ' matching step and time units, then step units for short runs. For example, a start of 0,
        ' a stop of 1.5 and a step of 10 use the step units; otherwise the overall time units are
        ' used.
        If UseTimeBasedX Then
            'GET Units 
            If OutputData.TimeFormatIndex = 0 Then
                Units = OutputData.TimeFormat
            ElseIf TransientControl.TimeStepUnits = TransientControl.TimeUnits Then
                Units = TransientControl.TimeStepUnits
            ElseIf TransientControl.StopTime - TransientControl.StartTime <= 2 And TransientControl.TimeStep < 100 Then
                Units = TransientControl.TimeStepUnits
            Else
                Units = TransientControl.TimeUnits
            End If
        End If

        For i = RowStart To RowEnd
            Index = Index + 1

            'GET X
            Text = GetEndParentheticalString(Grid.TextMatrix(i, ColumnX))
            If UseTimeBasedX Then
                If OutputData.TimeFormatIndex = 0 Then
                    SaveX = CSingle(Text, False, False)
                Else
                    SaveX = ConvertTimeFormat(OutputData.TimeFormatIndex, Text, Units)
                End If
            Else
                ' Non-time X values always come from column 1, not ColumnX, and the X title below
                ' also reads row 0 of column 1.
                SaveX = CSingle(Grid.TextMatrix(i, 1), False, False)
            End If
            X_data(Index - 1) = SaveX

            'GET Y
            Y_data(Index - 1) = CSingle(Grid.TextMatrix(i, ColumnY), False, False)
        Next

        ' Each X/Y pair becomes one point in row order.
        Series = New Series("Curve Fit", ViewType.Line)
        For i = 0 To X_data.Length - 1
            Dim sp As New SeriesPoint(X_data(i), New Double() {Y_data(i)})

            Series.Points.Add(sp)
        Next

        GRA_Curve = CType(TabControl1.SelectedTab.Controls(0), RENVEVIAGraph)
        ' Existing series are cleared so only this curve is plotted.
        GRA_Curve.Series.Clear()
        GRA_Curve.Series.Add(Series)
        GRA_Curve.AxisX.WholeRange.Auto = True
        GRA_Curve.AxisY.WholeRange.Auto = True
        GRA_Curve.SetDefaultStyle(False, Nothing, Nothing)

        ' The Y range follows the data without being forced to include zero.
        GRA_Curve.AxisY.WholeRange.AlwaysShowZeroLevel = False
        GRA_Curve.AxisY.WholeRange.AutoSideMargins = True

        GRA_Curve(0).LineStyle.Thickness = 2
        GRA_Curve(0).MarkerVisibility = DevExpress.Utils.DefaultBoolean.False

        'Naming Axis
        Dim xText As String
        Dim yText As String
        ' A time axis is titled "Time" with its units; otherwise both titles come from the header
        ' row 0 text after cleanup.
        If UseTimeBasedX Then
            xText = "Time " & AddParen(Units, False)
        Else
            xText = Grid.TextMatrix(0, 1)
            xText = RemoveFluidComma(xText, "", True)
            xText = Non_vbCrLf_String(xText)
        End If
        yText = Grid.TextMatrix(0, ColumnY)
        yText = RemoveFluidComma(yText, "", True)
        yText = Non_vbCrLf_String(yText)

        'NAME Axis
        GRA_Curve.AxisX.Title.Text = xText
        GRA_Curve.AxisY.Title.Text = yText

        'CHANGE HEADER 
        If String.IsNullOrEmpty(ObjectText) = False Then
            TabControl1.TabPages.Item(TabControl1.SelectedIndex).Text = ObjectText
        Else
            TabControl1.TabPages.Item(TabControl1.SelectedIndex).Text = "Graph 1"
        End If

        Call GRA_Curve.ScaleMeForGrid()
        ' This blocks until the user closes the form.
        Me.ShowDialog()

    End Sub

    Public Sub ShowGridStationData(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal RowStart As Integer, ByVal RowEnd As Integer, ByVal ColumnX As Integer, ByVal ColumnY As Integer, ByVal ObjectText As String)



    End Sub

    ''' <summary>
    ''' Axis scale changes are passed to the shared quick-graph handler.
    ''' </summary>
    Private Sub GRA_Curve_AxisScaleChanged(sender As Object, e As AxisScaleChangedEventArgs) Handles GRA_Curve.AxisScaleChanged
        Call QuickGraphAxisChangedEvent(sender, e)
    End Sub
End Class
