Imports EGIS
Imports EGIS.ShapeFileExtensions
Imports MatLibV22
Imports MatLibArrow8V
Imports EGIS.Projection
Imports EGIS.Graphics
Imports System.Linq
Imports AFT
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors.SpinEdit
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Office.Interop.Word
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraCharts.Printing
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.Internal
Imports DevExpress.XtraWaitForm
Imports ArrowGlobal.CodeBase.Interfaces
Imports System.Threading


Partial Friend Class OutputForm

#Region "Properties, Timer"

    Friend TransientFileDataType As Integer
    Friend TransientFileData As CRawDataSet

    ''' <summary>
    ''' This initializer runs while the form is still being constructed, before the statements of
    ''' the constructor body, so the form's controls may not exist yet when PrintFormatProps
    ''' receives Me.
    ''' </summary>
    Private _PrintFormat As PrintFormatProps = New PrintFormatProps(Me)

    Private JctTopShow As Single
    Private PipeTopShow As Single
    Private SummaryTopShow As Single

    Private Popup As Integer    'used to determine if the tab with the popup click shoud be activated.  This is to ensure the correct tab is activated based on the Pipe InfoBox clicked
    Private mvarWarningLevel As Integer
    Private mvarDesignAlertsExist As Boolean
    Friend GSCWarning As Boolean

    Friend CurrentStep As Integer
    Friend CurrentTime As Single
    Private SliderSetupActive As Boolean
    Private SliderMouseMove As Boolean
    Private NumNonJctSpecTabs As Integer

    Private QuickRowStart As Integer
    Private QuickRowEnd As Integer
    Private QuickColumnX As Integer
    Private QuickColumnY As Integer
    Private ObjectText As String
    Private QuickGrid As RENVEVIAGrid

    Dim mvarGridTagPipe As String
    Dim mvarGridTagPipeTransient As String
    Dim mvarGridTagPipeComposition As String
    Dim mvarGridTagPipeHeatTransfer As String
    Dim mvarGridTagPipeOptimization As String
    Dim mvarGridTagPipeConstraints As String
    Dim mvarGridTagPipeDatabaseSource As String
    Dim mvarGridTagPipeMaxMinSummary As String
    Dim mvarGridTagForceSummary As String
    Dim mvarGridTagPipeSlurry As String
    Dim mvarGridTagPipeSlurryTransient As String
    Dim mvarGridTagJct As String
    Dim mvarGridTagJctTransient As String
    Dim mvarGridTagJctComposition As String
    Dim mvarGridTagJctOptimization As String
    ''' <summary>
    ''' SortedList keeps the entries in ascending key order. Add throws on a key that is already
    ''' present, so an existing entry must be replaced through the indexer.
    ''' </summary>
    Dim mvarGridTagJctConstraints As New SortedList(Of Integer, String)  'Replace array with a list to allow adding & removing values from list
    Dim mvarGridTagJctDatabaseSource As String
    ''' <summary>
    ''' A VB bound of 29 gives 30 slots, indexes 0 to 29.
    ''' </summary>
    Dim mvarGridTagJctAll(29) As String
    Dim mvarGridTagJctMultiLoss As String
    ''' <summary>
    ''' A bound of 11 gives 12 slots, indexes 0 to 11.
    ''' </summary>
    Dim mvarGridTagSummary(11) As String
    Dim mvarGridTagPipeInternal As String

    'Shared list of classes that holds information about each of the JunctionOutput GridBeltView's
    '   Only one of these types of gridviews can be open at a time so only one class type is needed
    '   const values are assigned to indicate which type of junction the gridview represents
    Friend GRDLST_JunctionOutput As New List(Of JunctionOutputGrid)
    '   const values are assigned to indicate which type of junction the gridview represents
    Friend GRDLST_JunctionConstraints As New List(Of JunctionConstraintsGrid)
    ''' <summary>
    ''' These lists are created with the form, so they start empty, not Nothing.
    ''' </summary>
    Friend GRDLST_Summary As New List(Of SummaryGrid)

#End Region

End Class
