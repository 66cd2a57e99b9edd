Imports System.Math
Imports MatLibArrow8V
Imports EGIS.ShapeFileLib

Imports System.ComponentModel
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports System.Drawing.Printing
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Native
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.API.Native
Imports DevExpress.Office.Utils
Imports DevExpress.Utils
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraPrinting
Imports System.Drawing.Imaging
Imports DevExpress.XtraCharts.Printing
Imports System.Drawing
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraBars.Docking2010.Views
Imports DevExpress.Charts.Model


Partial Class GraphForm
    Inherits Windows.Forms.UserControl

    ''' <summary>Color of selection rectangle fill. Color should be semitransparent.</summary>
    Private Shared ReadOnly selectionRectColor As Color = Color.FromArgb(140, Color.FromArgb(255, 255, 225))

    ''' <summary>Color of selection rectangle border.</summary>
    Private Shared ReadOnly selectionRectBorderColor As Color = Color.FromArgb(89, Color.FromArgb(12231936))

    ''' <summary>
    ''' Plain wrapper over _CheckedOtherGraphs. Setting it runs no other code and raises no event,
    ''' so the change itself notifies nobody.
    ''' </summary>
    Friend Property CheckedOtherGraphs As Boolean
        Get
            Return _CheckedOtherGraphs
        End Get
        Set(value As Boolean)
            _CheckedOtherGraphs = value
        End Set
    End Property

    'main document reference
    Friend Property docTabMain As DevExpress.XtraBars.Docking2010.Views.BaseDocument

    ''' <summary>Document for tiled graphs</summary>
    Friend Property docGraphTiler As GraphTilerUC
    ''' <summary>Panel for tiled graphs document parent</summary>
    Friend Property DocPanel As DockPanel

    ''' <summary>
    ''' Auto-property that starts as Nothing. A list must be assigned before messages can be added.
    ''' </summary>
    Friend Property ErrorMessages As New List(Of String)

    ''' <summary>Reference to <see cref="CGraphTransient"/> that can be used to access annotations.</summary>
    Friend Property GraphGrTransObj As New cGraphTransient

    ''' <summary>All graphs.</summary>
    Friend Property GraphsAll As New List(Of GraphForm)

    ''' <summary>Graphs that are part of the animation.</summary>
    Friend Property GraphsToAnimate As New List(Of GraphForm)


    ''' <summary>
    ''' Starts as Nothing, not as a string value, until assigned.
    ''' </summary>
    Friend Property TimeLabelUnits As String
    ''' <summary>
    ''' The setter stores any integer, negative included, without a range check. Callers must supply
    ''' a valid decimal count.
    ''' </summary>
    Friend Property TimeLabelDecimals As Integer
        Get
            Return _TimeLabelDecimals
        End Get
        Set(value As Integer)
            _TimeLabelDecimals = value
        End Set
    End Property

    Friend Property TimeLabelFontSize As Integer
    Friend Property TimeLabelLocX As Integer
    Friend Property TimeLabelLocY As Integer
    ''' <summary>
    ''' Defaults to False, so the time label is off until this is set. Font size and location
    ''' default to 0 the same way.
    ''' </summary>
    Friend Property TimeLabelShow As Boolean

    ''' <summary>Indicates whether X-axis is set to 'automatic' range.</summary>
    Friend Property AutoScaleX As Boolean

    ''' <summary>Indicates whether Y-axis is set to 'automatic' range.</summary>
    Friend Property AutoScaleY As Boolean

    ''' <summary>
    ''' Defaults to False, like AutoScaleX and AutoScaleY, until assigned.
    ''' </summary>
    Friend Property AutoScaleY2 As Boolean

    ''' <summary>
    ''' Starts as Nothing until a list is assigned.
    ''' </summary>
    Friend Property GraphFormatIndexes As New List(Of Integer)

    ''' <summary>Determines whether graph should be print-previewed or printed.</summary>
    Friend Property PrintPReview As Boolean

    ''' <summary>
    ''' Typed as Object, so any value can be stored here and readers must cast it to the type they
    ''' expect.
    ''' </summary>
    Friend Property GenerationDetails As Object


End Class
