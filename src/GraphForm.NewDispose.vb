' Declares the animation buttons and labels, the graph set and the private chart state of the
' GraphForm user control, all initialized when an instance is created. The constructor builds the
' designer controls, and Dispose releases the designer's component container before the base
' cleanup.
Imports System.ComponentModel
Imports CodeBase.GraphForm
Imports CodeBase.GraphSet
Imports DevExpress.Office.Model
Imports DevExpress.XtraRichEdit.Layout
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.XtraTreeList.Nodes
Imports System.Drawing.Printing
Imports DevExpress.XtraBars
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Native.Translations

Partial Friend Class GraphForm
    Inherits UserControl

    'Required by the Windows Form Designer

    Public WithEvents BTN_Play As System.Windows.Forms.Button
    Public WithEvents BTN_Pause As System.Windows.Forms.Button
    Public WithEvents BTN_Record As System.Windows.Forms.Button
    Public WithEvents BTN_DefaultSpeed As System.Windows.Forms.Button
    Public WithEvents BTN_NextStep As System.Windows.Forms.Button
    Public WithEvents BTN_PreviousStep As System.Windows.Forms.Button
    Public WithEvents LBL_Faster As System.Windows.Forms.Label
    Public WithEvents LBL_Slower As System.Windows.Forms.Label
    Public WithEvents LBL_TimeHeader As System.Windows.Forms.Label
    Public WithEvents LBL_Time As System.Windows.Forms.Label
    Public WithEvents LBL_TimeStepHeader As System.Windows.Forms.Label
    Public WithEvents LBL_TimeStep As System.Windows.Forms.Label
    Public WithEvents FRM_Animation As System.Windows.Forms.FlowLayoutPanel

    Private instructions As String = ""

#Region "Public Props and Enums"
    ''' <summary>
    ''' WithEvents lets methods with a Handles clause receive this graph set's events, and rebinds
    ''' them if the field is reassigned.
    ''' </summary>
    Friend WithEvents GraphGraphset As New CGraphSet
    Friend PipeAxisXIndex As New List(Of Integer)

#End Region

#Region "Private Declarations and Props"
    Private hottracking As Boolean = False
    Private AnnotationsSaved As New List(Of TextAnnotation)
    Private tempgraphset As New CGraphSet

    Private lasttip As String = ""

    Private defaultGraphFont As New Font("Tahoma", 16)

    Private JCTrects As New List(Of Jrect)
    Private PFArects As New List(Of Jrect)

    ''' <summary>
    ''' Two separate lists, each starting empty.
    ''' </summary>
    Private nextRedColors As New List(Of Color), nextBlueColors As New List(Of Color)

    Private SystemPlotToggle As Integer = 0
    Private lasttag As String = ""
    ''' <summary>
    ''' Keys stay sorted ascending, and adding a key that is already present throws.
    ''' </summary>
    Private SpecialFormats As New SortedList(Of Integer, Color)

    Dim dummyY2 As New SecondaryAxisY

    ''' <summary>
    ''' With the index starting at 0, the first colour used is MediumBlue.
    ''' </summary>
    Dim ScenarioColors() As Color = {Color.MediumBlue, Color.Black}
    Dim CurrentScenarioIndex As Integer = 0
    Dim CurrentScenario As String = ""

#End Region

    ''' <summary>
    ''' Makes the debugger step over this constructor.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' components is Nothing when the designer created no components, so the check avoids a
        ' NullReferenceException.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whether Disposing is True or False, so the base control always completes its own
        ' cleanup.
        MyBase.Dispose(Disposing)
    End Sub

End Class
