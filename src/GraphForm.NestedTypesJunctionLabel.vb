' Keeps several graph windows in step and defines the small data types the graphs use. Each
' handler gets the open graphs from GetGraphs and copies one setting onto all of them: the
' scenario-path highlight, the crosshair on and off, and the legend colour. JunctionLabelData
' holds a junction label's position on an x series, and its compare method tests two objects for
' equality by reading each public property through reflection.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Drawing
Imports System.Data
Imports System.Windows.Forms
Imports System.Drawing.Design
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Reflection


Imports DevExpress.XtraEditors
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Native
Imports DevExpress.XtraCharts.Designer
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Spreadsheet

Imports CodeBase.GeneralModule
Imports CodeBase.GlobalMod
Imports CodeBase.clsAnimate

Partial Class GraphForm
    Inherits System.Windows.Forms.UserControl
    'STR934 left as user control as it doesn't inherit from ChartControl

    Private Sub chkHiLiteScenarioPath_CheckedChanged(sender As Object, e As EventArgs) Handles chkHiLiteScenarioPath.CheckedChanged
        ' The scenario indexes are refreshed before any graph's checkbox is changed, so everything
        ' after this call works on current indexes.
        Call GetSeriesScenarioIndexes()
        Dim graphs As List(Of GraphForm) = GetGraphs()
        For Each graph As GraphForm In graphs
            ' This assignment includes Me, where nothing changes. Any other graph whose box
            ' differs runs its own CheckedChanged handler, because WinForms raises that event only
            ' when the value actually changes.
            graph.chkHiLiteScenarioPath.Checked = Me.chkHiLiteScenarioPath.Checked
            'STR1015[add start] - legend color to initial color
            graph.GRA_Data.Legend.TextColor = Color.Red
            ' The legend text ends up black. The red set just before means this black assignment
            ' is always a change of value.
            graph.GRA_Data.Legend.TextColor = Color.Black
            'STR1015[add end]
        Next

        ' This calls the handler directly with Nothing for sender and args, so that handler must
        ' not read either one.
        chkShowScenarioPath_CheckedChanged(Nothing, Nothing)
    End Sub

    '7.21.2011 to fix crosshair
    Private Sub GRA_Data_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GRA_Data.MouseLeave
        Dim graphs As List(Of GraphForm) = GetGraphs()
        ' When only one graph is open, its crosshair is left as it is on leave. When several are
        ' open, leaving any of them turns the crosshair off on all of them.
        If graphs.Count > 1 Then
            For Each graph As GraphForm In graphs
                graph.GRA_Data.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.False
            Next
        End If
    End Sub

    'Update cursor moved on this MDI window
    '7.21.2011 to fix crosshair
    Private Sub GRA_Data_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GRA_Data.MouseEnter
        Dim bHaveCursor As Boolean = False
        Dim graphs As List(Of GraphForm) = Nothing
        graphs = GetGraphs()
        ' With several graphs, one checked crosshair button turns the crosshair on for every
        ' graph. With a single graph, only its own button counts.
        If graphs.Count > 1 Then
            'STR944===
            For Each graph As GraphForm In graphs
                If graph.tb_gr_CrossHair.Checked Then
                    bHaveCursor = True
                    Exit For
                End If
            Next
            If bHaveCursor Then
                For Each graph As GraphForm In graphs
                    graph.GRA_Data.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.True
                Next
            End If
        ElseIf Me.tb_gr_CrossHair.Checked Then
            Me.GRA_Data.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.True
            'STR944==
        End If
    End Sub

    Private Sub lblErrorInternal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblErrorInternal.Click
        ' When a graph exists, the clickable label is swapped for the error button. When none
        ' exists, clicking does nothing.
        If GraphExists Then 'Sometimes the exclamation button does not appear. Attempting to fix this!
            Me.btnError.Visible = True
            Me.lblError.Visible = False
        End If

    End Sub

    Friend Delegate Sub AnimationSteppedEventHandler(ByVal Graph As GraphForm, ByVal Mode As GlobalMod.AnimationModeEnum)

    ''' <summary>
    ''' Ties a rectangle and text to a series and point, with a visibility flag.
    ''' </summary>
    Public Structure Jrect
        Public rect As Rectangle
        Public text As String
        Public point As SeriesAndPointIndex
        Public visible As Boolean
    End Structure

#Region " Structures (mini classes) "
    ''' <summary>
    ''' The frequency is stored next to the series and point index it belongs to.
    ''' </summary>
    Friend Class SeriesAndPointIndex
        Friend Property Series As Integer
        Friend Property PointIndex As Integer
        Friend Property Frequency As Double

        Public Sub New(ByVal iSeries As Integer, ByVal iPointIndex As Integer, ByVal dFrequency As Double)
            Series = iSeries
            PointIndex = iPointIndex
            Frequency = dFrequency
        End Sub
    End Class

    Friend Class PipeAndSection
        'Is the pipe and section number that a particular labels is associated with.
        Friend Property Pipe As Integer
        Friend Property Section As Integer

        Public Sub New(ByVal iPipe As Integer, ByVal iSection As Integer)
            Pipe = iPipe
            Section = iSection
        End Sub
    End Class

#End Region

#Region " Enumerations "

    ''' <summary>
    ''' Names the regions of a graph: axes, their scales, the header, the legend, the series, the
    ''' plot and the time label.
    ''' </summary>
    Friend Enum GraphAreaEnum
        XAxis
        YAxis
        YAxis2
        Header
        Legend
        Series
        Graph
        XAxisScale
        YAxisScale
        Yaxis2Scale
        TimeLabel
    End Enum

#End Region

End Class

Friend Class JunctionLabelData
    Friend Property JctIndex As Integer
    Friend Property XValue As Single
    Friend Property XSeriesPointIndex As Integer
    Friend Property XSeriesIndex As Integer
    Friend Property Visible As Boolean

    ''' <summary>
    ''' JctIdx arrives as a string and goes through CInt. A non-numeric string throws, and "2.5"
    ''' becomes 2 because CInt rounds halves to even. A new label always starts visible.
    ''' </summary>
    Public Sub New(ByVal JctIdx As String, ByVal XVal As Single, ByVal XSeriesPlotIdx As Integer, ByVal XSeriesIdx As Integer)
        Me.Visible = True
        JctIndex = CInt(JctIdx)
        XValue = XVal
        XSeriesPointIndex = XSeriesPlotIdx
        XSeriesIndex = XSeriesIdx
    End Sub

    ''' <summary>
    ''' Two Nothing values are equal. One Nothing against an object is unequal, since "" never
    ''' matches a type name. Objects of different types are unequal. For the same type, each public
    ''' property value is compared with late-bound &lt;&gt; and the loop stops at the first
    ''' mismatch.
    ''' </summary>
    Public Function compare(ByVal obj1 As Object, ByVal obj2 As Object) As Boolean
        Dim type1 As String = ""
        Dim type2 As String = ""
        If obj1 IsNot Nothing Then
            type1 = obj1.GetType().ToString()
        End If
        If obj2 IsNot Nothing Then
            type2 = obj2.GetType().ToString()
        End If
        Dim isEqual As Boolean = True
        If obj1 Is Nothing AndAlso obj2 Is Nothing Then Return True
        If type1 = type2 Then
            Dim properties As PropertyInfo() = obj1.GetType().GetProperties()
            For Each prop As PropertyInfo In properties
                Dim value1 As Object = prop.GetValue(obj1, Nothing)
                Dim value2 As Object = prop.GetValue(obj2, Nothing)
                If value1 <> value2 Then
                    isEqual = False
                    Exit For
                End If
            Next
        Else
            isEqual = False
        End If
        Return isEqual
    End Function
End Class
