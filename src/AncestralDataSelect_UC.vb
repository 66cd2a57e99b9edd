Imports DevExpress.XtraBars.Navigation
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AncestralDataSelect_UC
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer



    ''' <summary>
    ''' There is no initializer, so this starts at the enum's zero value until it is assigned.
    ''' </summary>
    Friend ScenarioComparisonMode As ScenarioCompareMode           'scenario comparison mode
    ''' <summary>
    ''' This default applies before any user choice is made.
    ''' </summary>
    Friend DifferenceVisibilityMode As DifferenceVisibilityEnum = DifferenceVisibilityEnum.ShowDifferentParamsAlwaysShowObj   'property state difference visibility

    Private RootNodeKey As String       'the root node key of the selection tree
    ''' <summary>
    ''' This starts False, so handlers that test it treat events raised during construction as
    ''' normal events.
    ''' </summary>
    Private LoadFlag As Boolean = False                         'flag to indicate UC is being loaded
    Private LoadingScenarioSelectionPreset As Boolean = False   'flag to indicate scenario preset is being loaded

    ''' <summary>
    ''' List keeps insertion order and accepts repeated pairs.
    ''' </summary>
    Friend ScenariosToCompare As New List(Of Tuple(Of String, String))                                          'the list of scenarios to compare
    ''' <summary>
    ''' List keeps insertion order and does not reject duplicate parameter IDs.
    ''' </summary>
    Friend PipeParametersToShow As New List(Of Integer)                                                       'the Pipe Parameters IDs to be shown
    ''' <summary>
    ''' Each junction type is a single key with its own ID list. Add on a type that is already
    ''' present throws, so extend the existing list instead.
    ''' </summary>
    Friend JctParametersToShow As New Dictionary(Of JunctionTypeEnum, List(Of Integer))                       'the Junction Parameter Ids to be shown
    ''' <summary>
    ''' Each general property header is a single key. Add on a header that is already present
    ''' throws.
    ''' </summary>
    Friend GeneralParametersToShow As New Dictionary(Of GeneralPropertyHeaderEnum, List(Of Integer))             'the General Property IDs to be shown
    ''' <summary>
    ''' List keeps insertion order and does not reject duplicate pipe IDs.
    ''' </summary>
    Friend PipesToShow As New List(Of Integer)                                                                'the pipe object IDs to be shown
    ''' <summary>
    ''' SortedList keeps junction IDs in ascending key order whatever the insertion order. Keys are
    ''' unique, so Add with an ID already present throws.
    ''' </summary>
    Friend JctsToShow As New SortedList(Of Integer, Integer)                                           'the junction object IDs to be shown


    Friend IsAncestorTypeComparison As Boolean = False          'flag to indicate that comparison is to an ancestor

    ''' <summary>
    ''' This starts False, so tree selections are not retained unless it is set.
    ''' </summary>
    Private RetainTreeSelections As Boolean = False                        'flag to indicate selections are to be retained with property state changes

    ''' <summary>
    ''' Each grid keeps its own last click position, row and column, so a click in one grid never
    ''' overwrites the state of another.
    ''' </summary>
    Private Shadows MouseX_MDPipe As Integer = 0                'mouse x click screen location
    Private Shadows MouseY_MDPipe As Integer = 0                'mouse y click screen location
    Private Collapsed_MDPipes As Boolean = False                 'flag to indicate rows are collapsed
    Private Shadows MouseCol_MDPipe As Integer = 0              'clicked column
    Private Shadows MouseRow_MDPipe As Integer = 0              'clicked row

    Private Shadows MouseX_MDJct As Integer = 0                 'mouse x click screen location
    Private Shadows MouseY_MDJct As Integer = 0                 'mouse y click screen location
    Private Collapsed_MDJcts As Boolean = False                  'flag to indicate rows are collapsed
    Private Shadows MouseCol_MDJct As Integer = 0               'clicked column
    Private Shadows MouseRow_MDJct As Integer = 0               'clicked row

    Private Shadows MouseX_General As Integer = 0               'mouse x click screen location
    Private Shadows MouseY_General As Integer = 0               'mouse y click screen location
    Private Collapsed_General As Boolean = False                 'flag to indicate rows are collapsed
    Private Shadows MouseCol_General As Integer = 0             'clicked column
    Private Shadows MouseRow_General As Integer = 0             'clicked row

    Private Shadows MouseX_ShowPipe As Integer = 0               'mouse x click screen location
    Private Shadows MouseY_ShowPipe As Integer = 0               'mouse y click screen location
    Private Collapsed_ShowPipes As Boolean = False                'flag to indicate rows are collapsed
    Private Shadows MouseCol_ShowPipe As Integer = 0             'clicked column
    Private Shadows MouseRow_ShowPipe As Integer = 0             'clicked row

    Private Shadows MouseX_ShowJct As Integer = 0                'mouse x click screen location
    Private Shadows MouseY_ShowJct As Integer = 0                'mouse y click screen location
    Private Collapsed_ShowJcts As Boolean = False                 'flag to indicate rows are collapsed
    Private Shadows MouseCol_ShowJct As Integer = 0              'clicked column
    Private Shadows MouseRow_ShowJct As Integer = 0              'clicked row

    ''' <summary>
    ''' Field initializers run before this constructor body, so the flags and empty collections
    ''' below are already set when InitializeComponent builds the controls and raises events.
    ''' WithEvents handlers attach when InitializeComponent assigns each field, so no handler fires
    ''' before that call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base UserControl still releases its own resources even when
        ' disposing the component container throws.
        Try
            ' When disposing is False the call comes from the finalizer, so managed objects must
            ' not be touched. components stays Nothing when the designer added no container-owned
            ' components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
