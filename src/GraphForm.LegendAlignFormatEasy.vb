' Drives the formatting controls of the graph control. The cmGraphObject selector picks which
' chart element (legend, X axis, Y axis, secondary Y axis or header) the shared title box, font
' trackbar and range boxes act on. Legend placement is held in the legend's horizontal and
' vertical alignment, and a grid of nine alignment pickers maps to it in both directions.
' LegendSetAlignValue reads the legend into one picker, and the picker ValueChanged handler writes
' a picked cell back to the legend. Both first clear every picker with LegendClearAlignValues, so
' one picker at most shows a value. Range and font edits are followed by FormatStackedGraphs, and
' CheckOtherGraphs reapplies stored formatting and then clears the Generated flag.
Imports System.Drawing.Imaging
Imports DevExpress.Printing.Core.PdfExport.Metafile
Imports DevExpress.XtraBars
Imports DevExpress.XtraCharts
Imports EGIS.ShapeFileLib
Imports System.Web.HttpUtility
Imports Microsoft.Win32
Imports C1.Win.C1FlexGrid

Partial Friend Class GraphForm
    Inherits System.Windows.Forms.UserControl


#Region "Textbox properties"
    ''' <summary>
    ''' Copies the typed text into the title of the element chosen in cmGraphObject; for "Legend",
    ''' or any other choice, nothing changes.
    ''' </summary>
    Private Sub txtGr_TextChanged(sender As Object, e As EventArgs) Handles txtGr.TextChanged
        Select Case cmGraphObject.Text
            Case "Legend"
            Case "AxisX"
                ' The test reads the title's Tag but appends the axis's own Tag after a space, so
                ' typing "Flow" with an axis Tag of "(m3/s)" gives "Flow (m3/s)".
                If GraphAxisX.Title.Tag.ToString.Contains("(") Then
                    GraphAxisX.Title.Text = txtGr.Text.Trim & " " & GraphAxisX.Tag.ToString
                Else
                    GraphAxisX.Title.Text = txtGr.Text.Trim
                End If
            Case "AxisY"
                If GraphAxisY.Title.Tag.ToString.Contains("(") Then
                    GraphAxisY.Title.Text = txtGr.Text.Trim & " " & GraphAxisY.Tag.ToString
                Else
                    GraphAxisY.Title.Text = txtGr.Text.Trim
                End If
            Case "AxisY2"
                If GraphAxisY2.Title.Tag.ToString.Contains("(") Then
                    GraphAxisY2.Title.Text = txtGr.Text.Trim & " " & GraphAxisY2.Tag.ToString
                Else
                    GraphAxisY2.Title.Text = txtGr.Text.Trim
                End If
            Case "Header"
                ' Only the first header line is replaced: everything from the first line break on
                ' is kept, so "Old" + newline + "Sub" with typed "New" becomes "New" + newline +
                ' "Sub".
                If GraphHeader.Text.Contains(vbNewLine) Then
                    GraphHeader.Text = txtGr.Text & GraphHeader.Text.Substring(GraphHeader.Text.IndexOf(vbNewLine))
                Else
                    GraphHeader.Text = txtGr.Text
                End If
        End Select
    End Sub
#End Region

#Region "Trackbar properties"

    ''' <summary>
    ''' Stacked graphs are reformatted once, when the thumb is released, not on every scroll step.
    ''' </summary>
    Private Sub tbL_MouseUp(sender As Object, e As MouseEventArgs) Handles tbL.MouseUp
        FormatStackedGraphs()
    End Sub

    ''' <summary>
    ''' Builds a new font that keeps the selected element's family and style and takes the trackbar
    ''' value as its size, then hands it to GraphSetFonts for that element; the legend's current
    ''' font is read from GRA_Data.Legend.
    ''' </summary>
    Private Sub tbL_Scroll(sender As Object, e As ScrollEventArgs) Handles tbL.Scroll
        Select Case cmGraphObject.Text
            Case "Legend"
                GraphSetFonts(GraphAreaEnum.Legend, New Font(GRA_Data.Legend.Font.FontFamily.Name, CInt(tbL.Value), GRA_Data.Legend.Font.Style))
            Case "AxisX"
                GraphSetFonts(GraphAreaEnum.XAxis, New Font(GraphAxisX.Title.Font.FontFamily.Name, CInt(tbL.Value), GraphAxisX.Title.Font.Style))
            Case "AxisY"
                GraphSetFonts(GraphAreaEnum.YAxis, New Font(GraphAxisY.Title.Font.FontFamily.Name, CInt(tbL.Value), GraphAxisY.Title.Font.Style))
            Case "AxisY2"
                GraphSetFonts(GraphAreaEnum.YAxis2, New Font(GraphAxisY2.Title.Font.FontFamily.Name, CInt(tbL.Value), GraphAxisY2.Title.Font.Style))
            Case "Header"
                GraphSetFonts(GraphAreaEnum.Header, New Font(GraphHeader.Font.FontFamily.Name, CInt(tbL.Value), GraphHeader.Font.Style))
        End Select
        ' The label shows the trackbar value even when no case matched.
        lblFont.Text = CStr(tbL.Value)
    End Sub


#End Region
    ''' <summary>
    ''' Maps each of the nine ContentAlignment cells to a legend position inside the plot: Left,
    ''' Center or Right across and Top, Center or Bottom down. No Outside value is produced here,
    ''' and a value outside the nine cases leaves the legend unchanged.
    ''' </summary>
    Public Sub LegendSetInsideAlign(ByVal ca As System.Drawing.ContentAlignment)
        Select Case ca
            Case ContentAlignment.BottomCenter
                Me.GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Center
                Me.GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Bottom
            Case ContentAlignment.BottomLeft
                Me.GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Left
                Me.GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Bottom
            Case ContentAlignment.BottomRight
                Me.GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Right
                Me.GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Bottom
            Case ContentAlignment.MiddleCenter
                Me.GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Center
                Me.GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Center
            Case ContentAlignment.MiddleLeft
                Me.GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Left
                Me.GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Center
            Case ContentAlignment.MiddleRight
                Me.GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Right
                Me.GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Center
            Case ContentAlignment.TopCenter
                Me.GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Center
                Me.GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Top
            Case ContentAlignment.TopLeft
                Me.GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Left
                Me.GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Top
            Case ContentAlignment.TopRight
                Me.GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Right
                Me.GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Top
        End Select
    End Sub
    ''' <summary>
    ''' Reverse of the picker handler: it clears all pickers and then lights the single picker and
    ''' cell that encode the legend's current alignment pair. Both inside gives caMC with the
    ''' matching cell, e.g. Right with Top gives caMC = TopRight. An Outside vertical goes to caTC
    ''' or caBC, with the horizontal in the top row. An Outside horizontal goes to caML or caMR,
    ''' with the vertical in the left column. Both Outside goes to a corner picker at MiddleCenter.
    ''' </summary>
    Public Function LegendSetAlignValue() As System.Drawing.ContentAlignment
        LegendClearAlignValues()
        Select Case Me.GRA_Data.Legend.AlignmentHorizontal
            Case LegendAlignmentHorizontal.Center
                Select Case Me.GRA_Data.Legend.AlignmentVertical
                    Case LegendAlignmentVertical.Bottom
                        Me.caMC.Value = ContentAlignment.BottomCenter
                    ' Below the plot: caBC holds the horizontal position in its top row, which is
                    ' the row the caBC branch of the ValueChanged handler reads back.
                    Case LegendAlignmentVertical.BottomOutside
                        Me.caBC.Value = ContentAlignment.TopCenter
                    Case LegendAlignmentVertical.Center
                        Me.caMC.Value = ContentAlignment.MiddleCenter
                    Case LegendAlignmentVertical.Top
                        Me.caMC.Value = ContentAlignment.TopCenter
                    Case LegendAlignmentVertical.TopOutside
                        Me.caTC.Value = ContentAlignment.TopCenter
                End Select
            Case LegendAlignmentHorizontal.Left
                Select Case Me.GRA_Data.Legend.AlignmentVertical
                    Case LegendAlignmentVertical.Bottom
                        Me.caMC.Value = ContentAlignment.BottomLeft
                    Case LegendAlignmentVertical.BottomOutside
                        Me.caBC.Value = ContentAlignment.TopLeft
                    Case LegendAlignmentVertical.Center
                        Me.caMC.Value = ContentAlignment.MiddleLeft
                    Case LegendAlignmentVertical.Top
                        Me.caMC.Value = ContentAlignment.TopLeft
                    Case LegendAlignmentVertical.TopOutside
                        Me.caTC.Value = ContentAlignment.TopLeft
                End Select
            ' Left of the plot: caML carries the vertical position in its left column, and the two
            ' doubly-outside corners use caBL and caTL with MiddleCenter.
            Case LegendAlignmentHorizontal.LeftOutside
                Select Case Me.GRA_Data.Legend.AlignmentVertical
                    Case LegendAlignmentVertical.Bottom
                        Me.caML.Value = ContentAlignment.BottomLeft
                    Case LegendAlignmentVertical.BottomOutside
                        Me.caBL.Value = ContentAlignment.MiddleCenter
                    Case LegendAlignmentVertical.Center
                        Me.caML.Value = ContentAlignment.MiddleLeft
                    Case LegendAlignmentVertical.Top
                        Me.caML.Value = ContentAlignment.TopLeft
                    Case LegendAlignmentVertical.TopOutside
                        Me.caTL.Value = ContentAlignment.MiddleCenter
                End Select
            Case LegendAlignmentHorizontal.Right
                Select Case Me.GRA_Data.Legend.AlignmentVertical
                    Case LegendAlignmentVertical.Bottom
                        Me.caMC.Value = ContentAlignment.BottomRight
                    Case LegendAlignmentVertical.BottomOutside
                        Me.caBC.Value = ContentAlignment.TopRight
                    Case LegendAlignmentVertical.Center
                        Me.caMC.Value = ContentAlignment.MiddleRight
                    Case LegendAlignmentVertical.Top
                        Me.caMC.Value = ContentAlignment.TopRight
                    Case LegendAlignmentVertical.TopOutside
                        Me.caTC.Value = ContentAlignment.TopRight
                End Select
            Case LegendAlignmentHorizontal.RightOutside
                Select Case Me.GRA_Data.Legend.AlignmentVertical
                    Case LegendAlignmentVertical.Bottom
                        ' The right strip also encodes its vertical position in the left column,
                        ' matching the BottomLeft, MiddleLeft and TopLeft cases the caMR branch of
                        ' the handler reads.
                        Me.caMR.Value = ContentAlignment.BottomLeft
                    Case LegendAlignmentVertical.BottomOutside
                        Me.caBR.Value = ContentAlignment.MiddleCenter
                    Case LegendAlignmentVertical.Center
                        Me.caMR.Value = ContentAlignment.MiddleLeft
                    Case LegendAlignmentVertical.Top
                        Me.caMR.Value = ContentAlignment.TopLeft
                    Case LegendAlignmentVertical.TopOutside
                        Me.caTR.Value = ContentAlignment.MiddleCenter
                End Select
        End Select
    End Function
#Region "Text with divided"

    ''' <summary>
    ''' Keystroke filter shared by the four range boxes: digits, minus, point, comma and backspace
    ''' pass, and any other key is dropped by setting e.Handled.
    ''' </summary>
    Private Sub txtMajor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMajor.KeyPress, txtMin.KeyPress, txtMax.KeyPress, txtMinor.KeyPress
        Dim ch As Char = e.KeyChar
        If ch = "0"c OrElse ch = "1"c OrElse ch = "2"c OrElse ch = "3"c OrElse ch = "4"c OrElse ch = "5"c OrElse ch = "6"c OrElse ch = "7"c OrElse ch = "8"c OrElse ch = "9"c OrElse ch = "-"c OrElse ch = "."c OrElse ch = ","c OrElse ch = Convert.ToChar(Keys.Back) Then
        Else
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Does nothing while doTextchange is False. The edited box is identified by control name, and
    ''' its value goes to the axis chosen in cmGraphObject.
    ''' </summary>
    Private Sub TextBoxTextChanged(sender As Object, e As EventArgs) Handles txtMin.TextChanged, txtMax.TextChanged, txtMajor.TextChanged, txtMinor.TextChanged
        If Not doTextchange Then Exit Sub
        Try
            ' Removes thousands separators; when this changes the text, TextChanged fires again,
            ' and the second pass finds nothing left to strip.
            DirectCast(sender, TextBox).Text = CommonStrings.StripThousandSep(DirectCast(sender, TextBox).Text)
            ' A CDec failure, such as an empty box or a lone "-", jumps to the empty Catch, so the
            ' axis keeps its old value while the steps after the Try still run.
            Dim s As String = cmGraphObject.Text
            Select Case s
                Case "AxisX"
                    If DirectCast(sender, Control).Name = txtMax.Name Then GraphAxisX.WholeRange.MaxValue = CDec(txtMax.Text)
                    If DirectCast(sender, Control).Name = txtMin.Name Then GraphAxisX.WholeRange.MinValue = CDec(txtMin.Text)
                    ' A major spacing of 0 is replaced by 1, while a negative spacing is passed on
                    ' unchanged.
                    If DirectCast(sender, Control).Name = txtMajor.Name Then GraphAxisX.NumericScaleOptions.GridSpacing = Convert.ToDouble(If(CDec(txtMajor.Text) = 0, 1, CDec(txtMajor.Text)))
                    ' A negative minor count becomes 1, and Convert.ToInt32 rounds to the nearest
                    ' integer with ties to even, so "2.5" gives 2 and "3.5" gives 4.
                    If DirectCast(sender, Control).Name = txtMinor.Name Then GraphAxisTickCountSet(GraphAreaEnum.XAxis, Convert.ToInt32(If(CDec(txtMinor.Text) < 0, 1, CDec(txtMinor.Text))))
                Case "AxisY"
                    If DirectCast(sender, Control).Name = txtMax.Name Then GraphAxisY.WholeRange.MaxValue = CDec(txtMax.Text)
                    If DirectCast(sender, Control).Name = txtMin.Name Then GraphAxisY.WholeRange.MinValue = CDec(txtMin.Text)
                    If DirectCast(sender, Control).Name = txtMajor.Name Then GraphAxisY.NumericScaleOptions.GridSpacing = Convert.ToDouble(If(CDec(txtMajor.Text) = 0, 1, CDec(txtMajor.Text)))
                    If DirectCast(sender, Control).Name = txtMinor.Name Then GraphAxisTickCountSet(GraphAreaEnum.YAxis, Convert.ToInt32(If(CDec(txtMinor.Text) < 0, 1, CDec(txtMinor.Text))))
                    ' The junction series and the same-parameter Y scaling are refreshed after a
                    ' primary Y edit only.
                    ResetJunctionSeries()
                    SameYParameterSetScale()
                Case "AxisY2"
                    If DirectCast(sender, Control).Name = txtMax.Name Then GraphAxisY2.WholeRange.MaxValue = CDec(txtMax.Text)
                    If DirectCast(sender, Control).Name = txtMin.Name Then GraphAxisY2.WholeRange.MinValue = CDec(txtMin.Text)
                    If DirectCast(sender, Control).Name = txtMajor.Name Then GraphAxisY2.NumericScaleOptions.GridSpacing = Convert.ToDouble(If(CDec(txtMajor.Text) = 0, 1, CDec(txtMajor.Text)))
                    If DirectCast(sender, Control).Name = txtMinor.Name Then GraphAxisTickCountSet(GraphAreaEnum.YAxis2, Convert.ToInt32(If(CDec(txtMinor.Text) < 0, 1, CDec(txtMinor.Text))))
                Case "Header"
            End Select
        Catch ex As Exception

        End Try
        FormatStackedGraphs()
        ' All three visual ranges go back to automatic, so the view follows the whole range that
        ' was just set.
        GraphAxisX.VisualRange.Auto = True
        GraphAxisY.VisualRange.Auto = True
        GraphAxisY2.VisualRange.Auto = True
    End Sub


#End Region


    ''' <summary>
    ''' Shared handler for the nine alignment pickers: it reads the picked cell before clearing,
    ''' because clearing also sets the sender to -1. It then sets the legend alignment from the
    ''' picker and cell, and finally puts the cell back on the sender so only that picker shows a
    ''' value.
    ''' </summary>
    Private Sub AftContentAlign1_ValueChanged(o As AFTContentAlign) Handles caMC.ValueChanged, caMR.ValueChanged, caML.ValueChanged, caTC.ValueChanged, _
        caBC.ValueChanged, caBR.ValueChanged, caBL.ValueChanged, caTR.ValueChanged, caTL.ValueChanged
        Dim c As ContentAlignment = CType(o.Value, ContentAlignment)
        LegendClearAlignValues()
        Select Case o.Name
            Case caMC.Name
                LegendSetInsideAlign(c)
            Case caML.Name
                ' On the left strip only left-column cells set the vertical position; any other
                ' cell keeps the previous vertical alignment while the horizontal still becomes
                ' LeftOutside.
                Select Case c
                    Case ContentAlignment.BottomLeft : GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Bottom
                    Case ContentAlignment.MiddleLeft : GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Center
                    Case ContentAlignment.TopLeft : GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Top
                End Select
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.LeftOutside
            Case caMR.Name
                Select Case c
                    Case ContentAlignment.BottomLeft : GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Bottom
                    Case ContentAlignment.MiddleLeft : GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Center
                    Case ContentAlignment.TopLeft : GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Top
                End Select
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.RightOutside
            Case caTC.Name                  'top center
                ' Only top-row cells set the horizontal position above the plot; other cells keep
                ' the previous horizontal alignment.
                Select Case c
                    Case ContentAlignment.TopLeft
                        GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Left
                    Case ContentAlignment.TopCenter
                        GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Center
                    Case ContentAlignment.TopRight
                        GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Right
                End Select
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.TopOutside
            Case caBC.Name
                Select Case c
                    Case ContentAlignment.TopLeft
                        GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Left
                    Case ContentAlignment.TopCenter
                        GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Center
                    Case ContentAlignment.TopRight
                        GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Right
                End Select
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.BottomOutside
            ' The corner pickers ignore the picked cell, because the corner alone fixes both
            ' Outside alignments.
            Case caTL.Name
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.LeftOutside
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.TopOutside
            Case caTR.Name
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.RightOutside
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.TopOutside
            Case caBR.Name
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.RightOutside
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.BottomOutside
            Case caBL.Name
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.LeftOutside
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.BottomOutside
        End Select
        o.Value = c
    End Sub
    ''' <summary>
    ''' Sets Value to -1 on each AFTContentAlign that sits directly in TableLayoutPanel1; pickers
    ''' nested deeper are not reached.
    ''' </summary>
    Public Sub LegendClearAlignValues()
        For Each c As Control In TableLayoutPanel1.Controls
            If TypeOf c Is AFTContentAlign Then CType(c, AFTContentAlign).Value = -1
        Next
    End Sub


    ''' <summary>
    ''' Shows the formatting dialog modally and centred on screen, and the Using block disposes it
    ''' once the dialog closes.
    ''' </summary>
    Public Sub MenuFormatEasy()
        Using MyDialog As New GraphFormattingForm()
            MyDialog.StartPosition = FormStartPosition.CenterScreen
            MyDialog.ShowDialog()
        End Using
    End Sub



    ''' <summary>
    ''' The Finally stops the timer, so each Start yields a single tick.
    ''' </summary>
    Private Sub Timrefresh_Tick(sender As Object, e As EventArgs) Handles TimRefresh.Tick
        Try

        Catch ex As Exception
        Finally
            TimRefresh.Stop()
        End Try

    End Sub


#Region "Force to false generated events"
    ''' <summary>
    ''' Read by CheckOtherGraphs to skip reapplying stored formatting, and reset to False at the end
    ''' of that method.
    ''' </summary>
    Friend Property Generated() As Boolean
        Get
            Return _Generated
        End Get
        Set(ByVal value As Boolean)
            _Generated = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Does nothing when no graph exists. Otherwise it resets the graph and, unless Generated is
    ''' set, applies the graph set's stored format when that format is non-empty, recording it as
    ''' OriginalFormat.
    ''' </summary>
    Public Sub CheckOtherGraphs()
        If Not GraphExists Then Exit Sub
        GraphReset(GraphAreaEnum.Graph)
        If Generated Then
        ElseIf GraphGraphset.Format.GetProperties <> "" Then
            GraphGraphset.Format.ApplyProperties(Me, True)
            GraphGraphset.OriginalFormat = GraphGraphset.Format.GetProperties
        End If
        FormatStackedGraphs()
        ' OriginalFormat is refreshed after stacking only if it already held something, so an
        ' empty OriginalFormat stays empty.
        If GraphGraphset.OriginalFormat = "" Then
        Else
            GraphGraphset.OriginalFormat = GraphGraphset.Format.GetProperties
        End If
        CheckChanges()
        CheckedOtherGraphs = True
        ' Clearing the flag makes the next call apply the stored format again.
        Generated = False
    End Sub

#Region "GRAPH OBJECT"
#End Region

#Region "Prevent Generated"
#End Region
End Class
